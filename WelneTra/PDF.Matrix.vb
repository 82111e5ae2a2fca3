' Builds a filled-in quote "matrix" PDF from a stored template and returns it as bytes. The single
' method first fills the pdfFields("matrix") dictionary with the quote's rate guarantee, applicant
' details and a rider summary, then copies that dictionary and pdfFields("common") onto page 0 of
' the template and flattens each field. It then lays out a premium grid for the selected plans,
' ordered by sorting ranks from the parameters object. Major medical plans go into the "MM" fields
' and all other plan categories go into the "HSA" fields. Each section keeps its own row counter.
Imports WelneTra.PDF
Imports WelneTra.Parameters
Partial Public Class PDF

    ''' <summary>
    ''' premiums, matrixPlansSelected and oopMax are all nested Hashtables keyed plan id, then
    ''' coinsurance type, then deductible type. Only the keys of matrixPlansSelected are used, and
    ''' they decide which cells appear. premiums must hold an amount for every selected combination.
    ''' oopMax is read only for plans outside the major medical category.
    ''' </summary>
    Public Function CreateMatrix(ByVal quote As Quote, ByVal premiums As Hashtable, ByVal matrixPlansSelected As Hashtable, ByVal oopMax As Hashtable, ByVal agentInformation As Hashtable) As Byte()
        ' Runs before any pdfFields entry is set here, because the loops near the end copy every
        ' key in pdfFields("matrix") and pdfFields("common") onto the template.
        Me.InitializePDFFields()

        Dim riders$ = ""
        Dim footNote$

        ' Length budget for the first rider line (optionalBenefits1). Labels that would push it
        ' past this go into optionalBenefits2.
        Dim charactersPerLine% = 125

        Dim plan As PlanCategory = parameters.GetPlanCategory(quote.planId)
        ' The plan type comes from reverseLookUp keyed by the plan id as a string. Together with
        ' plan, deductible and rateGuarantee it picks the rate guarantee months.
        Dim planType As Integer = parameters.reverseLookUp("planTypeId").Item(quote.planId.ToString)

        Dim buf() As Byte = ReadFromFile(Me.templatesPath & parameters.pdfTemplates("matrix"))
        ' The template bytes are wrapped in a non-writable MemoryStream, so the Document reads a
        ' copy held in memory rather than the file.
        Dim reader As New IO.BinaryReader(New IO.MemoryStream(buf, False))

        Dim pdf As New TallComponents.PDF.Document(reader)

        'Load Agent Information

        Me.AddAgentInformation("matrix", agentInformation)
        'Load Applicant Information

        Me.AddApplicantInformation("matrix", quote)

        ' The month count is turned into a string so it can serve as the key for the display text
        ' in pdfLookUp("rateGuarantee").
        pdfFields("matrix").Item("rateGuarantee") = "Rate Guarantee: " & parameters.pdfLookUp("rateGuarantee").Item(GetRateGuaranteeMonths(plan, planType, quote.deductible, quote.rateGuarantee).ToString)

        pdfFields("matrix").Item("effectiveDate") = quote.effectiveDate.ToString("MM/dd/yyyy")
        pdfFields("matrix").Item("lifetimeMaximum") = parameters.pdfLookUp("lifetimeMaximum").Item(quote.lifetimeMaximum.ToString)

        pdfFields("matrix").Item("ppoNetwork") = parameters.pdfLookUp("ppoNetwork").Item(quote.ppoNetwork)

        pdfFields("matrix").Item("association") = parameters.pdfLookUp("association").Item(quote.association)

        ' childQuote 0 is an adult quote with an optional spouse, and 1 is a child-only quote with
        ' fixed placeholder values. Any other value leaves the applicant fields unset.
        Select Case quote.childQuote
            Case 0
                pdfFields("matrix").Item("app") = "Primary"
                pdfFields("matrix").Item("appAge") = quote.appAge.ToString
                pdfFields("matrix").Item("appSex") = quote.appSex
                pdfFields("matrix").Item("appTob") = quote.appTob
                pdfFields("matrix").Item("appType") = parameters.pdfLookUp("type").Item(quote.appType)

                ' A spouse sex of "-" means no spouse, so the spouse fields are left unwritten.
                If quote.spsSex <> "-" Then
                    pdfFields("matrix").Item("sps") = "Spouse"
                    pdfFields("matrix").Item("spsAge") = quote.spsAge.ToString
                    pdfFields("matrix").Item("spsSex") = quote.spsSex
                    pdfFields("matrix").Item("spsTob") = quote.spsTob
                    pdfFields("matrix").Item("spsType") = parameters.pdfLookUp("type").Item(quote.spsType)
                End If

            Case 1
                pdfFields("matrix").Item("app") = "Primary Child"
                pdfFields("matrix").Item("appAge") = "-"
                pdfFields("matrix").Item("appSex") = quote.depSex
                pdfFields("matrix").Item("appTob") = "N"
                pdfFields("matrix").Item("appType") = "Preferred"
        End Select

        pdfFields("matrix").Item("depCnt") = quote.depCnt.ToString

        ' riderCheck uses the same conditions as the rider-building block below. Once any one of
        ' them holds, the Rx Benefit entry is always added, whatever the plan.
        Dim riderCheck As Boolean = False

        ' For plans 1, 2, 4 and 5, a drCopay of "4" does not count as a rider.
        If quote.planId = 1 Or quote.planId = 2 Or quote.planId = 4 Or quote.planId = 5 Then
            If quote.drCopay <> "4" Then
                riderCheck = True
            End If
        End If

        ' Plan 6 counts here too, but the text it gets below is the fixed discount drug card text,
        ' not the rxBenefit lookup.
        If quote.planId = 1 Or quote.planId = 2 Or quote.planId = 4 Or quote.planId = 5 Or quote.planId = 6 Then
            If quote.rxBenefit <> "CPY" Then
                riderCheck = True
            End If
        End If

        If quote.lifetimeMaximum > 2 Then
            riderCheck = True
        End If

        ' Life insurance and maternity riders are skipped for child-only quotes, in both this
        ' check and the build below.
        If quote.childQuote = 0 Then
            If quote.lifeInsurance <> "N" Or quote.maternity <> "N" Then
                riderCheck = True
            End If
        End If

        If quote.supplementalAccident <> "N" Then
            riderCheck = True
        End If

        ' Each state has its own rider flags. "N" means not chosen, and a state not listed here
        ' adds nothing.
        Select Case quote.state
            Case "CO"
                If quote.state_CO_HHC <> "N" Then
                    riderCheck = True
                End If
            Case "GA"
                If quote.state_GA_BMM <> "N" Or quote.state_GA_BMT <> "N" Or quote.state_GA_HHT <> "N" Or quote.state_GA_MDB <> "N" Or quote.state_GA_MOB <> "N" Then
                    riderCheck = True
                End If
            Case "MS"
                If quote.state_MS_DSM <> "N" Or quote.state_MS_MAM <> "N" Or quote.state_MS_MIL <> "N" Or quote.state_MS_DAN <> "N" Or quote.state_MS_CIM <> "N" Then
                    riderCheck = True
                End If
            Case "TX"
                If quote.state_TX_SMB <> "N" Then
                    riderCheck = True
                End If
        End Select

        ' Every entry is prefixed with vbTab, so the finished string starts with a tab and Split
        ' later yields an empty first element.
        If riderCheck = True Then

            If quote.planId = 1 Or quote.planId = 2 Or quote.planId = 4 Or quote.planId = 5 Then
                If quote.drCopay <> "4" Then
                    riders = riders & vbTab & "Dr. Copay: " & parameters.reverseLookUp("drCopay").Item(quote.drCopay)

                End If

            End If

            ' Plans 3 and 6–8 all get the discount card text. Any plan id not listed gets the
            ' deductible/coinsurance text.
            If quote.planId = 1 Or quote.planId = 2 Or quote.planId = 4 Or quote.planId = 5 Then
                riders = riders & vbTab & "Rx Benefit: " & parameters.pdfLookUp("rxBenefit").Item(quote.rxBenefit)
            ElseIf quote.planId = 3 Or quote.planId = 6 Then
                riders = riders & vbTab & "Rx Benefit: Discount Drug Card"
            ElseIf quote.planId = 7 Or quote.planId = 8 Then
                riders = riders & vbTab & "Rx Benefit: Discount Drug Card"
            Else
                riders = riders & vbTab & "Rx Benefit: Subject to deductible / coin."
            End If

            If quote.lifetimeMaximum > 2 Then
                riders = riders & vbTab & "Lifetime Maximum: " & parameters.reverseLookUp("lifetimeMaximum").Item(quote.lifetimeMaximum.ToString)
            End If

            If quote.childQuote = 0 Then
                If quote.lifeInsurance <> "N" Then
                    riders = riders & vbTab & parameters.reverseLookUp("lifeInsurance").Item(quote.lifeInsurance)
                End If
                If quote.maternity <> "N" Then
                    riders = riders & vbTab & parameters.reverseLookUp("maternity").Item(quote.maternity)
                End If
            End If

            If quote.supplementalAccident <> "N" Then
                riders = riders & vbTab & parameters.reverseLookUp("supplementalAccident").Item(quote.supplementalAccident)
            End If

            Select Case quote.state
                Case "CO"
                    If quote.state_CO_HHC <> "N" Then
                        riders = riders & vbTab & parameters.reverseLookUp("state_CO_HHC").Item(quote.state_CO_HHC)
                    End If

                Case "GA"
                    If quote.state_GA_BMM <> "N" Then
                        riders = riders & vbTab & parameters.reverseLookUp("state_GA_BMM").Item(quote.state_GA_BMM)
                    End If
                    If quote.state_GA_BMT <> "N" Then
                        riders = riders & vbTab & parameters.reverseLookUp("state_GA_BMT").Item(quote.state_GA_BMT)
                    End If
                    If quote.state_GA_HHT <> "N" Then
                        riders = riders & vbTab & parameters.reverseLookUp("state_GA_HHT").Item(quote.state_GA_HHT)
                    End If
                    If quote.state_GA_MDB <> "N" Then
                        riders = riders & vbTab & parameters.reverseLookUp("state_GA_MDB").Item(quote.state_GA_MDB)
                    End If
                    If quote.state_GA_MOB <> "N" Then
                        riders = riders & vbTab & parameters.reverseLookUp("state_GA_MOB").Item(quote.state_GA_MOB)
                    End If

                Case "MS"
                    If quote.state_MS_CIM <> "N" Then
                        riders = riders & vbTab & parameters.reverseLookUp("state_MS_CIM").Item(quote.state_MS_CIM)
                    End If

                    If quote.state_MS_DAN <> "N" Then
                        riders = riders & vbTab & parameters.reverseLookUp("state_MS_DAN").Item(quote.state_MS_DAN)
                    End If

                    If quote.state_MS_DSM <> "N" Then
                        riders = riders & vbTab & parameters.reverseLookUp("state_MS_DSM").Item(quote.state_MS_DSM)
                    End If

                    If quote.state_MS_MAM <> "N" Then
                        riders = riders & vbTab & parameters.reverseLookUp("state_MS_MAM").Item(quote.state_MS_MAM)
                    End If

                    If quote.state_MS_MIL <> "N" Then
                        riders = riders & vbTab & parameters.reverseLookUp("state_MS_MIL").Item(quote.state_MS_MIL)
                    End If

                Case "TX"
                    If quote.state_TX_SMB <> "N" Then
                        riders = riders & vbTab & parameters.reverseLookUp("state_TX_SMB").Item(quote.state_TX_SMB)

                    End If

            End Select


        End If

        ' A nonzero Integer converts to True, so this block runs only when at least one rider was
        ' added.
        If riders.Length Then
            ' Because riders starts with a tab, the first label is an empty string. It always fits
            ' and adds a leading ", " to riders.
            Dim moneyLabel() As String = riders.Split(vbTab)
            riders = ""
            ' footNote was declared without a value and is first set here. When no riders exist,
            ' optionalBenefits2 is never written.
            footNote = ""

            For Each label As String In moneyLabel
                ' The 2 counts the ", " separator. Each label is tested on its own, so a short
                ' label can still join line one after a longer one overflowed. For example, with
                ' riders at 118 characters, a 10-character label needs 130 > 125 and goes to the
                ' footnote, but a 4-character label needs 124 and stays.
                If riders.Length + label.Length + 2 <= charactersPerLine Then
                    riders &= label & ", "
                Else
                    footNote &= label & ", "
                End If
            Next label

            ' Removes the leading ", " left by the empty first label.
            riders = System.Text.RegularExpressions.Regex.Replace(riders, "^\, ", "")
            ' The trailing ", " stays on line one when a footnote follows, which shows the list
            ' continues on the next line.
            If footNote.Length = 0 Then
                riders = System.Text.RegularExpressions.Regex.Replace(riders, "\, $", "")
            End If

            footNote = System.Text.RegularExpressions.Regex.Replace(footNote, "^\, ", "")
            footNote = System.Text.RegularExpressions.Regex.Replace(footNote, "\, $", "")

            pdfFields("matrix").Item("optionalBenefits1") = riders
            pdfFields("matrix").Item("optionalBenefits2") = footNote

        End If


        ' Every key in the dictionary must name a field on page 0, because each one is looked up
        ' by name on the template.
        For Each key As String In pdfFields("matrix").Keys

            pdf.Pages(0).Fields(key).Value = pdfFields("matrix").Item(key)
            pdf.Pages(0).Fields(key).Flatten = True

        Next key

        'Add the common item fields and keys.
        For Each key As String In pdfFields("common").Keys
            pdf.Pages(0).Fields(key).Value = pdfFields("common").Item(key)
            pdf.Pages(0).Fields(key).Flatten = True

        Next key

        ' The version is also stamped on page 1, which the loops above do not touch.
        pdf.Pages(1).Fields("softwareVersion").Value = pdfFields("common").Item("softwareVersion")
        pdf.Pages(1).Fields("softwareVersion").Flatten = True


        ' Copies the selected structure with 0.0F placeholder values and drops plans with no
        ' coinsurance entries. Only the keys are used afterwards, and the printed amounts come
        ' from premiums.
        Dim planPremiums As New Hashtable

        For Each key As String In matrixPlansSelected.Keys
            If matrixPlansSelected(key).Keys.Count <> 0 Then
                planPremiums.Add(key, New Hashtable)

                For Each deductibleType As String In matrixPlansSelected(key).Keys

                    planPremiums(key).Add(deductibleType, New Hashtable)

                    For Each premium As String In matrixPlansSelected(key).Item(deductibleType).Keys

                        planPremiums(key).Item(deductibleType).Add(premium, 0.0F)

                    Next premium

                Next deductibleType

            End If

        Next key

        ' Maps each plan's sort rank back to its id. Ranks must be unique, or Hashtable.Add
        ' throws. They are also read back as Byte, so they must fit 0 to 255.
        Dim sortedPlanPremiumsKeys As New Hashtable
        ' Sorting these ranks sets the order in which the plans appear on the page.
        Dim sortedPlanIds As New ArrayList

        For Each key As String In planPremiums.Keys

            sortedPlanPremiumsKeys.Add(parameters.sortingLookUp("planId").Item(key), key)
            sortedPlanIds.Add(parameters.sortingLookUp("planId").Item(key))

        Next key

        sortedPlanIds.Sort()

        ' Maps a coinsurance position to a column letter in the MM field names. Only two letters
        ' exist, so the layout allows two coinsurance columns per major medical plan.
        Dim rowAlphaNumerics As New Hashtable

        rowAlphaNumerics.Add(0, "A")
        rowAlphaNumerics.Add(1, "B")

        ' The MM and HSA sections each have their own row counter, so their rows never collide.
        Dim hsaIndex% = 0
        Dim mmIndex% = 0

        For Each sortedPlanId As Byte In sortedPlanIds

            ' The plan id is found again through its rank, which is the reason ranks must be
            ' unique.
            Dim planId As String = sortedPlanPremiumsKeys(sortedPlanId)

            'Handle Major Medical Plans
            If parameters.GetPlanCategory(planId) = PlanCategory.MajorMedical Then

                'Set the plan name
                pdf.Pages(0).Fields("MMPlanType" & mmIndex).Value = parameters.pdfLookUp("planName").Item(planId)
                ' The coinsurance headers below go on this same row (mmCurrentIndex - 1), beside
                ' the plan name.
                pdf.Pages(0).Fields("MMPlanType" & mmIndex).Flatten = True

                'Increment the counter
                mmIndex += 1

                'Capture the current index to align the premiums below it
                Dim mmCurrentIndex% = mmIndex

                'Declare a coinsurance sortable hashtable
                Dim sortedCoinsurance As New Hashtable

                ' Collects the plan's distinct coinsurance keys before they are ranked.
                Dim matrixCoinsurance As New Hashtable

                Dim coinsurance As ArrayList = New ArrayList

                'The plan exists, we will add the data.
                For Each [type] As String In planPremiums(planId).Keys

                    If Not matrixCoinsurance.ContainsKey([type]) Then
                        matrixCoinsurance.Add([type], vbNullString)
                    End If

                Next [type]

                For Each [type] As String In matrixCoinsurance.Keys

                    ' Ranks must be unique within a plan, because the rank is the Hashtable key
                    ' used to find the type again.
                    sortedCoinsurance.Add(parameters.sortingLookUp("coinsurance").Item([type]), [type])

                    coinsurance.Add(parameters.sortingLookUp("coinsurance").Item([type]))

                Next [type]

                coinsurance.Sort()

                Dim sortedCoinsuranceIndex% = 0

                For Each coinsuranceIndex As Byte In coinsurance

                    Dim coinsuranceType As String = sortedCoinsurance(coinsuranceIndex)

                    pdf.Pages(0).Fields("MMCoinsurance" & rowAlphaNumerics(sortedCoinsuranceIndex) & (mmCurrentIndex - 1)).Value = parameters.pdfLookUp("coinsurance").Item(coinsuranceType)
                    pdf.Pages(0).Fields("MMCoinsurance" & rowAlphaNumerics(sortedCoinsuranceIndex) & (mmCurrentIndex - 1)).Flatten = True

                    'Declare a deductible sortable hashtable
                    Dim sortedDeductible As New Hashtable

                    Dim matrixDeductible As New Hashtable

                    Dim deductible As ArrayList = New ArrayList

                    'The plan exists, we will add the data.
                    For Each [type] As String In planPremiums(planId).Item(coinsuranceType).Keys

                        If Not matrixDeductible.ContainsKey([type]) Then
                            matrixDeductible.Add([type], vbNullString)
                        End If

                    Next [type]

                    For Each [type] As String In matrixDeductible.Keys

                        sortedDeductible.Add(parameters.sortingLookUp("deductible").Item([type]), [type])

                        deductible.Add(parameters.sortingLookUp("deductible").Item([type]))

                    Next [type]

                    deductible.Sort()

                    ' mmIndex goes back to the first data row for each coinsurance column, so
                    ' columns A and B line up on the same deductible rows.
                    mmIndex = mmCurrentIndex

                    For Each deductibleIndex As Byte In deductible

                        ' Deductible labels are written only for the first column. If a later
                        ' column has more deductibles than the first, its extra rows have premiums
                        ' but no label.
                        Dim deductibleType As String = sortedDeductible(deductibleIndex)

                        'Write the deductible to only the first coinsurance item.
                        If sortedCoinsuranceIndex = 0 Then

                            pdf.Pages(0).Fields("MMDeductible" & mmIndex).Value = parameters.pdfLookUp("deductible").Item(deductibleType)
                            pdf.Pages(0).Fields("MMDeductible" & mmIndex).Flatten = True

                        End If

                        ' "{0:f}" prints the premium in fixed-point form with the current
                        ' culture's default decimals, for example 123.4 becomes "$123.40".
                        pdf.Pages(0).Fields("MMPremium" & rowAlphaNumerics(sortedCoinsuranceIndex) & mmIndex).Value = String.Format("${0:f}", premiums(planId).Item(coinsuranceType).Item(deductibleType))
                        pdf.Pages(0).Fields("MMPremium" & rowAlphaNumerics(sortedCoinsuranceIndex) & mmIndex).Flatten = True

                        mmIndex += 1

                    Next deductibleIndex

                    sortedCoinsuranceIndex += 1

                Next coinsuranceIndex

                ' Leaves one blank row. For example, starting at row 0 with three deductibles, the
                ' name is on row 0, data is on rows 1–3, mmIndex ends at 4, and the next plan
                ' starts at row 5.
                mmIndex += 1

                'Not a major medical plan
            Else


                'Set the plan name
                pdf.Pages(0).Fields("HSAPlanType" & hsaIndex).Value = parameters.pdfLookUp("planName").Item(planId)
                ' An HSA block is a name row, a label row, one row per coinsurance/deductible
                ' pair, then one blank row.
                pdf.Pages(0).Fields("HSAPlanType" & hsaIndex).Flatten = True

                'Increment the counter
                hsaIndex += 1

                pdf.Pages(0).Fields("HSALabelA" & hsaIndex).Value = "Deductible / Coinsurance"
                pdf.Pages(0).Fields("HSALabelA" & hsaIndex).Flatten = True
                pdf.Pages(0).Fields("HSALabelB" & hsaIndex).Value = "Out Of Pocket Max"
                pdf.Pages(0).Fields("HSALabelB" & hsaIndex).Flatten = True
                pdf.Pages(0).Fields("HSALabelC" & hsaIndex).Value = "Premium"
                pdf.Pages(0).Fields("HSALabelC" & hsaIndex).Flatten = True

                ' The data rows start below the label row. For example, from hsaIndex 0 the name
                ' is on row 0 and the labels are on row 1, so data starts on row 2.
                hsaIndex += 1

                'Declare a coinsurance sortable hashtable
                Dim sortedCoinsurance As New Hashtable

                Dim matrixCoinsurance As New Hashtable

                Dim coinsurance As ArrayList = New ArrayList

                'The plan exists, we will add the data.
                For Each [type] As String In planPremiums(planId).Keys

                    If Not matrixCoinsurance.ContainsKey([type]) Then
                        matrixCoinsurance.Add([type], vbNullString)
                    End If

                Next [type]

                For Each [type] As String In matrixCoinsurance.Keys

                    sortedCoinsurance.Add(parameters.sortingLookUp("coinsurance").Item([type]), [type])
                    coinsurance.Add(parameters.sortingLookUp("coinsurance").Item([type]))

                Next [type]

                coinsurance.Sort()

                ' Unlike the MM grid, each coinsurance/deductible pair gets its own row and shows
                ' both values in one cell.
                For Each coinsuranceIndex As Byte In coinsurance

                    Dim coinsuranceType As String = sortedCoinsurance(coinsuranceIndex)

                    'Declare a deductible sortable hashtable
                    Dim sortedDeductible As New Hashtable

                    Dim matrixDeductible As New Hashtable

                    Dim deductible As ArrayList = New ArrayList

                    'The plan exists, we will add the data.
                    For Each [type] As String In planPremiums(planId).Item(coinsuranceType).Keys

                        If Not matrixDeductible.ContainsKey([type]) Then
                            matrixDeductible.Add([type], vbNullString)
                        End If

                    Next [type]

                    For Each [type] As String In matrixDeductible.Keys

                        sortedDeductible.Add(parameters.sortingLookUp("deductible").Item([type]), [type])
                        deductible.Add(parameters.sortingLookUp("deductible").Item([type]))

                    Next [type]

                    deductible.Sort()

                    For Each deductibleIndex As Byte In deductible

                        Dim deductibleType As String = sortedDeductible(deductibleIndex)

                        pdf.Pages(0).Fields("HSADeductibleCoinsurance" & hsaIndex).Value = String.Format("{0} / {1}", parameters.pdfLookUp("deductible").Item(deductibleType), parameters.pdfLookUp("coinsurance").Item(coinsuranceType))
                        pdf.Pages(0).Fields("HSADeductibleCoinsurance" & hsaIndex).Flatten = True

                        ' The out-of-pocket value is written as it is stored, with no currency
                        ' formatting. So oopMax must hold an entry for every HSA pair.
                        pdf.Pages(0).Fields("HSAOutOfPocketMax" & hsaIndex).Value = oopMax(planId).Item(coinsuranceType).Item(deductibleType)

                        pdf.Pages(0).Fields("HSAOutOfPocketMax" & hsaIndex).Flatten = True

                        pdf.Pages(0).Fields("HSAPremium" & hsaIndex).Value = String.Format("${0:f}", premiums(planId).Item(coinsuranceType).Item(deductibleType))
                        pdf.Pages(0).Fields("HSAPremium" & hsaIndex).Flatten = True

                        hsaIndex += 1

                    Next deductibleIndex

                Next coinsuranceIndex

                ' With two pairs starting at 0, the data is on rows 2–3, hsaIndex ends at 4, and
                ' after this line the next HSA plan starts at row 5.
                hsaIndex += 1

            End If


        Next sortedPlanId

        Dim memStream As New IO.MemoryStream
        Dim writer As New IO.BinaryWriter(memStream)
        pdf.Write(writer)
        ' Closing the writer flushes it. MemoryStream.ToArray still returns the written bytes
        ' after the stream is closed.
        writer.Close()

        Return memStream.ToArray()


    End Function


End Class
