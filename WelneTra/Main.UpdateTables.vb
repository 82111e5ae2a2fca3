Imports System.Data
Imports System.Math
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions

Imports XPTable.Models
Imports XPTable.Renderers

Imports WelneTra.Errors
Imports WelneTra.Parameters
Imports WelneTra.Plans
Imports WelneTra.Quotes
Imports WelneTra.Rates
Imports WelneTra.Database


Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region " Update Methods "

#Region " Rates, Benefits, Smart Tools "

    ''' <summary>
    ''' Sets the rate guarantee from plan category, plan id and deductible, then pushes it to the
    ''' quote.
    ''' </summary>
    Private Sub UpdateRateGuarantee()

        ' prevent unwanted recursion
        If initializing = True Then
            Exit Sub
        Else
            ' Setting SelectedValue below can fire change handlers that call back into this
            ' method; the flag makes those calls return at once.
            initializing = True
        End If

        Dim deductible As String
        Dim category As PlanCategory

        Dim planId As String = ComboBox_PD_Plan.SelectedValue
        category = parameters.GetPlanCategory(Convert.ToInt32(planId))
        ' get deductible for single and multi member deductible (ignore combined MM deductible since HSA with combined MM not allowed)
        If category = PlanCategory.HSA Or category = PlanCategory.NonHSA Then
            ' Only the part before the first hyphen is used as the deductible key; a looked-up
            ' value of 5000 gives 24 months, 4999 gives 12.
            deductible = ComboBox_PD_HSA_DeductibleCoinsurance.SelectedValue.Split("-"c).GetValue(0).ToString
            ' 12-24 Rate Guarantee based on Deductible and HSA
            If parameters.valueLookUp("deductible").Item(deductible) >= 5000 Then
                ComboBox_OB_RateGuarantee.SelectedValue = "24"
            Else
                ComboBox_OB_RateGuarantee.SelectedValue = "12"
            End If
            ComboBox_OB_RateGuarantee.Enabled = False
        Else
            Select Case planId
                Case "4", "5", "6"
                    ' HealthyNY Family, HealthyNY Individual and HealthyNY Multi-Member
                    ' make variable so user can pick 12 or 24 month rate guarantee
                    ComboBox_OB_RateGuarantee.Enabled = True
                Case "1", "2", "3"
                    ' Any plan with a Gateway benefit
                    ' Always 12 month rate guarantee
                    ComboBox_OB_RateGuarantee.SelectedValue = "12"
                    ComboBox_OB_RateGuarantee.Enabled = False
                Case Else
                    ' Allows month rate guarantee to be 12 or 24 for all other plans
                    ComboBox_OB_RateGuarantee.Enabled = True
                    ' Here the multi-member deductible decides the default, although the user may
                    ' still change it since the combo stays enabled.
                    deductible = ComboBox_PD_MM_Deductible.SelectedValue.Split("-"c).GetValue(0).ToString
                    If parameters.valueLookUp("deductible").Item(deductible) >= 5000 Then
                        ComboBox_OB_RateGuarantee.SelectedValue = "24"
                    Else
                        ComboBox_OB_RateGuarantee.SelectedValue = "12"
                    End If
            End Select
        End If

        ' The quote is updated even when the combo is disabled, so the forced value is always
        ' stored.
        Call UpdateQuote("rateGuarantee", ComboBox_OB_RateGuarantee.SelectedValue, True)

        initializing = False

    End Sub

    ''' <summary>
    ''' Enables the Rx benefit combo only for CO with one of three IMOs; every other case forces
    ''' "CPY".
    ''' </summary>
    Private Sub UpdateRxBenefit()

        ' prevent unwanted recursion
        If initializing = True Then
            Exit Sub
        Else
            ' Same guard as the rate guarantee, since setting SelectedValue can re-enter here.
            initializing = True
        End If

        Dim planId As String = ComboBox_PD_Plan.SelectedValue
        Dim Copay As String = ComboBox_OB_DrCopay.SelectedValue

        If TextBox_State.Text = "CO" And (IMO = IMO.CCN50 Or IMO = IMO.CCNHMS Or IMO = IMO.CCNHNS) Then
            ' Only CO and only if CCN50 or CCNHMS or CCHNS
            If planId = "1" Or planId = "2" Then
                ' Gateway
                ComboBox_OB_RxBenefit.Enabled = True
            ElseIf planId = "4" Or planId = "5" Then
                ' Individual or Family
                If Copay = "4" Then
                    ComboBox_OB_RxBenefit.Enabled = True
                Else
                    ComboBox_OB_RxBenefit.Enabled = False
                    ComboBox_OB_RxBenefit.SelectedValue = "CPY"
                End If
            Else
                ' All other plans
                ComboBox_OB_RxBenefit.Enabled = False
                ComboBox_OB_RxBenefit.SelectedValue = "CPY"
            End If
        Else
            ' All other states and insurers
            ComboBox_OB_RxBenefit.Enabled = False
            ComboBox_OB_RxBenefit.SelectedValue = "CPY"
        End If

        ' if enabled but no selected value then sets first item in combo as selected value
        ' problem was this event is fired off before the combo box is initialized by the state/plan events
        If ComboBox_OB_RxBenefit.Enabled = True AndAlso ComboBox_OB_RxBenefit.SelectedValue Is Nothing Then
            ' Only the first item of the data source is read; if it is empty or has an empty
            ' ValueMember, nothing is selected and Nothing goes to the quote.
            Dim firstParameter As String = ""
            Dim item As Parameter
            For Each item In ComboBox_OB_RxBenefit.DataSource
                firstParameter = item.ValueMember
                Exit For
            Next
            If firstParameter <> "" Then
                ComboBox_OB_RxBenefit.SelectedValue = firstParameter
            End If
        End If

        Call UpdateQuote("rxBenefit", ComboBox_OB_RxBenefit.SelectedValue, True)

        initializing = False

    End Sub

    Private Sub UpdateSmartTools(ByVal toggle As Boolean)

        MenuItem_Tools_HSA_SmartTool.Enabled = toggle
        Button_PD_SmartTool.Visible = toggle

    End Sub

    ''' <summary>
    ''' Only enables the combos of the current state and leaves other states' combos as they are;
    ''' nothing happens when no plan is selected.
    ''' </summary>
    Private Sub UpdateStateBenefits()

        If ComboBox_PD_Plan.SelectedValue IsNot Nothing Then
            Dim category As PlanCategory = parameters.GetPlanCategory(Convert.ToInt32(ComboBox_PD_Plan.SelectedValue))
            Dim state As String = TextBox_State.Text

            Select Case state

                Case "CO"

                    '**** Colorado ****
                    ' Home Health

                    ComboBox_CO_HHC.Enabled = True

                    '******************

                Case "GA"

                    '**** Georgia ****
                    ' Behavioral Mental Health / Substance Abuse Outpatient Benefit
                    ' Behavioral Mental Health / Substance Abuse Intensive Outpatient Program
                    ' Home Health Care
                    ' Maternity Outpatient Benefit
                    ' Vision Hardware

                    ' check for plan category
                    ' this 5 combos are not allowed in GIWW version
                    If category = PlanCategory.NonHSA Then

                        ' Disabling alone would keep a chosen value, so the values are also reset
                        ' to "N" below.
                        ComboBox_GA_BMM.Enabled = False
                        ComboBox_GA_BMT.Enabled = False
                        ComboBox_GA_HHT.Enabled = False
                        ComboBox_GA_MDB.Enabled = False
                        ComboBox_GA_MOB.Enabled = False

                        ' reset these benefits back to no
                        ComboBox_GA_BMM.SelectedValue = "N"
                        ComboBox_GA_BMT.SelectedValue = "N"
                        ComboBox_GA_HHT.SelectedValue = "N"
                        ComboBox_GA_MDB.SelectedValue = "N"
                        ComboBox_GA_MOB.SelectedValue = "N"

                    Else

                        ComboBox_GA_BMM.Enabled = True
                        ComboBox_GA_BMT.Enabled = True
                        ComboBox_GA_HHT.Enabled = True
                        ComboBox_GA_MDB.Enabled = True
                        ComboBox_GA_MOB.Enabled = True

                    End If

                    '******************

                Case "MS"

                    '**** Mississippi ****
                    ' Diabetic Supplies & Machines
                    ' Midlevel Ancillary Benefit
                    ' Mississippi Managed Care
                    ' Dental Anesthesia
                    ' Customized Implant Coverage

                    ' no logic here as benefits always enabled, but these will always be added for MS
                    ComboBox_MS_DSM.Enabled = True
                    ComboBox_MS_MAM.Enabled = True
                    ComboBox_MS_MIL.Enabled = True
                    ComboBox_MS_DAN.Enabled = True
                    ComboBox_MS_CIM.Enabled = True

                    '******************

                Case "TX"

                    '**** Texas ****
                    ' Small Business due to Metal Level

                    ComboBox_TX_SMB.Enabled = True

                    '******************

            End Select

        End If

    End Sub

    Private Sub UpdateStatusHelp(ByVal helpCode As String, Optional ByVal additional As String = "")

        ' additional is appended with no separator, so the caller must supply any spacing.
        StatusBarPanel_Help.Text = help.GetText(helpCode) + additional

    End Sub

#End Region ' Rates, Benefits, Smart Tools

#Region " Tables "

    Private Sub UpdateTables()

        Me.Cursor = Cursors.AppStarting
        Try
            ' The matrix is only rebuilt when the quote table succeeds; each failure gets its own
            ' error code and the cursor is reset either way.
            Call UpdateTableQuote()
            Try
                Call UpdateTableMatrix()
            Catch ex As Exception
                ShowError("127", ex.Message)
            End Try
        Catch ex As Exception
            ShowError("126", ex.Message)
        End Try
        Me.Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Rebuilds the comparison table from scratch: one row per plan and coinsurance, one column per
    ''' deductible used by any plan.
    ''' </summary>
    Private Sub UpdateTableMatrix()

        ' -- COLUMN FORMAT --
        ' IMO Column | Plan Name | Coinsurance | $0 Ded | $100 Ded | $250 ... 
        ' -- ROW FORMAT --
        ' IMO Group (if more than one)
        ' Plan Row [x]
        ' Coinsurance Row [x]

        Dim matrixPlans As New Collections.Hashtable
        Dim matrixDeductibles As New Collections.Hashtable

        Dim planRow As Row

        Dim planCell As Cell

        Dim selectColumn As CheckBoxColumn
        Dim planColumn As TextColumn
        Dim coinsuranceColumn As TextColumn
        Dim deductibleColumn As Column

        Dim planId As String
        ' The sort values from the planId lookup are read back into this Byte, so they must lie in
        ' 0 to 255 or the loop below overflows.
        Dim planOrder As Byte
        Dim coinsuranceId As String
        Dim deductibleId As String
        ' Deductible sort values are read back into this Byte, so they must also lie in 0 to 255.
        Dim deductible As Byte

        Dim hashDeductible As New Collections.Hashtable 'contains deductible keys, amount values
        Dim listDeductible As New Collections.ArrayList 'contains deductible amounts (sorted ascending by value)
        Dim listPlanId As New ArrayList

        Dim pQuote As Quote = quote.Clone
        Dim planPremiumTotals As Hashtable
        Try
            ' clones current quote
            ' edits insurance, plan and deductible
            ' edits only if different and valid (only change coinsurance)
            ' calculates and returns new array in order of the combo
            planPremiumTotals = rateCalculator.CalculateQuotes(matrixPlansAvailable, pQuote)
        Catch ex As Exception
            ' if there is no valid premium total to update quote object with 
            Throw New Exception(ex.Message)
        End Try

        ' initialize matrix table
        Table_Matrix.BeginUpdate()
        ' Columns and rows are cleared inside BeginUpdate so the rebuild is drawn once, at
        ' EndUpdate.
        ColumnModel_Matrix.Columns.Clear()
        TableModel_Matrix.Rows.Clear()

        ' sets hashtable to easily reference list and also sorts by value (same order as combos)
        For Each planId In matrixPlansAvailable.Keys
            ' stores plan id and name for reverse reference when adding rows
            matrixPlans.Add(parameters.sortingLookUp("planId").Item(planId), planId)
            listPlanId.Add(parameters.sortingLookUp("planId").Item(planId))
            For Each coinsuranceId In matrixPlansAvailable(planId).Keys
                For Each deductibleId In matrixPlansAvailable(planId).Item(coinsuranceId).Keys
                    ' used to get list of all deductible options for all plans (may be different for each plan)
                    If Not matrixDeductibles.ContainsKey(deductibleId) Then matrixDeductibles.Add(deductibleId, Nothing)
                Next
            Next
        Next
        ' sort list of plan ids
        listPlanId.Sort()

        ' sets coinsurance hashtable and sorts list by removing duplicates and also sorting
        For Each deductibleId In matrixDeductibles.Keys
            ' Deductible sort values must also be unique across all deductible ids, or Add throws.
            hashDeductible.Add(parameters.sortingLookUp("deductible").Item(deductibleId), deductibleId) ' contains list of deductible values for each combo key
            listDeductible.Add(parameters.sortingLookUp("deductible").Item(deductibleId)) ' list of values used for sorting # table columns
        Next
        listDeductible.Sort() 'Sorts list

        ' checkbox checked if plan selected
        selectColumn = New CheckBoxColumn("Select", 15)
        selectColumn.Alignment = ColumnAlignment.Center
        selectColumn.Editable = True
        selectColumn.Sortable = False
        selectColumn.Renderer = New XPTable.Renderers.CheckBoxCellRenderer
        ColumnModel_Matrix.Columns.Add(selectColumn)

        ' Each Row Contains Plan Name, then Coinsurance Name, and then Premium Total Columns
        ' Add colunn to label plan name (can add tooltip) (move to the beginning)
        planColumn = New TextColumn("Plan Selection", 225)
        planColumn.Alignment = ColumnAlignment.Left
        planColumn.Editable = False
        planColumn.Sortable = True
        planColumn.ToolTipText = "Click on any header to sort A/Z. Click again to sort Z/A."
        ColumnModel_Matrix.Columns.Add(planColumn)

        ' Add colunn to label coinsurance name (can add tooltip)
        coinsuranceColumn = New TextColumn("Coins", 50)
        coinsuranceColumn.Alignment = ColumnAlignment.Left
        coinsuranceColumn.Editable = False
        coinsuranceColumn.Sortable = True
        coinsuranceColumn.ToolTipText = "Click on any header to sort A/Z. Click again to sort Z/A."
        ColumnModel_Matrix.Columns.Add(coinsuranceColumn)

        ' Add colunn for each deductible (can add tooltip)
        For Each deductible In listDeductible
            ' Header text comes from the deductible id for this sort value, so columns run in
            ' ascending sort order.
            deductibleColumn = New TextColumn(parameters.reverseLookUp("deductible").Item(hashDeductible(deductible)), 50)
            deductibleColumn.Alignment = ColumnAlignment.Right
            deductibleColumn.Editable = False
            deductibleColumn.Enabled = True
            deductibleColumn.Sortable = True
            deductibleColumn.ToolTipText = "Click on any header to sort A/Z. Click again to sort Z/A."
            ColumnModel_Matrix.Columns.Add(deductibleColumn)
        Next

        ' Add Plan Rows (if more than one) - only one row variable but checkbox cell tag is repopulated
        ' at beginning there is grouping of multiple plans plan 1-2-3
        ' below that is the three coinsurances so there are three rows 1-1 1-2 1-3
        ' then the next plan group is plan 4-5-6 and there are three rows 4-1 4-2 4-3, and so on based on plans...
        For Each planOrder In listPlanId
            ' declares coinsurance group (for each plan)
            planId = matrixPlans(planOrder)
            ' create a row for each coinsurance
            For Each coinsuranceId In matrixPlansAvailable(planId).Keys
                ' create new row
                planRow = New Row
                ' create three cells for plan select, name and coinsurance and add to row
                planCell = New Cell
                planCell.Checked = matrixPlansSelected(planId).ContainsKey(coinsuranceId)
                ' Tag is planId-coinsuranceId, e.g. "7-2"; the box is checked only when that pair
                ' is in matrixPlansSelected.
                planCell.Tag = planId & "-" & coinsuranceId
                planCell.Text = ""
                planRow.Cells.Add(planCell)
                ' add plan name
                planCell = New Cell
                planCell.Text = parameters.reverseLookUp("planName").Item(planId)
                planRow.Cells.Add(planCell)
                ' add coinsurance name
                planCell = New Cell
                planCell.Text = parameters.reverseLookUp("coinsurance").Item(coinsuranceId)
                planRow.Cells.Add(planCell)
                ' add premium total for each deductible
                ' now finally, process each element of the row with a quote for the deductible
                ' the quotes are added along side each row
                For Each deductible In listDeductible
                    ' sets cell variable as a new cell and populates it.
                    planCell = New Cell
                    ' planPremiumTotals must hold an entry for every plan in matrixPlansAvailable,
                    ' or this lookup fails on Nothing.
                    If planPremiumTotals(planId).ContainsKey(coinsuranceId) Then
                        ' Columns are the union of deductibles over all plans, so a plan may lack
                        ' some; those cells show "-" with no tag.
                        If planPremiumTotals(planId).Item(coinsuranceId).ContainsKey(hashDeductible(deductible)) Then
                            planCell.Enabled = True
                            ' formats the cell text and color
                            ' current plan and coinsurance has a *
                            ' all plans and coinsurance (including codeductible for current plan have a backcolor and text that results from valid premium total)
                            planCell.Tag = planId & "-" & coinsuranceId & "-" & hashDeductible(deductible)
                            ' "{0:f}" is fixed-point in the current culture, e.g. 1234.5 becomes
                            ' "1234.50" under en-US.
                            planCell.Text = String.Format("{0:f}", planPremiumTotals(planId).Item(coinsuranceId).Item(hashDeductible(deductible)))
                            planCell.ToolTipText = "Double-click any premium total to change quote to that plan"
                        Else
                            planCell.Text = "-"
                        End If
                    Else
                        ' A coinsurance with no totals gets an empty, disabled-coloured cell and
                        ' is never highlighted, because the highlight test below also needs the
                        ' coinsurance key.
                        planCell.BackColor = parameters.backColorDisabledPlanCoi
                    End If
                    ' highlights the current plan
                    If planPremiumTotals(planId).ContainsKey(coinsuranceId) _
                    And (quote.planId.ToString = planId _
                    And quote.coinsurance = coinsuranceId _
                    And quote.deductible = hashDeductible(deductible)) Then
                        planCell.BackColor = parameters.backColorCurrentPlanCoi
                    End If

                    ' One cell per column (select, plan, coinsurance, then each deductible), so
                    ' every row matches the column model.
                    planRow.Cells.Add(planCell)
                Next

                ' add row to matrix
                TableModel_Matrix.Rows.Add(planRow)
            Next
        Next

        ' init matrix table
        Table_Matrix.EndUpdate()

    End Sub

#End Region ' Tables

#End Region ' Update Methods

End Class
