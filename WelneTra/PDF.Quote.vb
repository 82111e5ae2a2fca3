' Builds a quote PDF in memory from a template read from disk, fills its fields and returns the
' finished file as a byte array. Single values go into the pdfFields("quote") table, and the agent
' and applicant helpers also write into pdfFields. The premium table is built as an ordered list
' of six-element string rows. Each row is written to numbered fields on page 0, then the quote and
' common tables are written, and every written field is flattened. InitializePDFFields runs before
' any pdfFields entry is set, and the premiums hashtable is read by role keys "app", "sps", "dep",
' "total" and "fees".
Imports System.IO
Imports TallComponents.PDF

Partial Public Class PDF

#Region " Methods "
    ''' <summary>
    ''' Returns the bytes of the filled template, and every field written is flattened. The caller's
    ''' premiums table is changed when maternity is selected.
    ''' </summary>
    Public Function CreateQuote(ByVal quote As Quote, ByVal premiums As Hashtable, ByVal agentInformation As Hashtable) As Byte()
        InitializePDFFields()

        Dim premiumDescriptionSuffix As String
        Dim lifetimeMaximumBenefitFlag As Boolean
        Dim counter As Integer
        ' Each entry is a String array of six: description, primary, spouse, dependent and total
        ' column text, then "True" or "False" for the bold field variant.
        Dim quotePremiums As New ArrayList
        Dim pdfDocument As Document
        Dim quoteTemplate As BinaryReader
        Dim outputStream As MemoryStream
        Dim arrayPDFTemplate() As Byte
        Dim outputWriter As BinaryWriter
        Dim quoteArray As Array
        ' Stays 0, so row n of quotePremiums goes to the fields numbered n.
        Dim counterOffset As Integer = 0
        Dim category As WelneTra.PlanCategory
        Dim planTypeId As Integer

        ' category and planTypeId are used only to work out the rate guarantee months below.
        category = parameters.GetPlanCategory(quote.planId)
        planTypeId = parameters.reverseLookUp("planTypeId").Item(quote.planId.ToString)

        ' Read the PDF for processing from the disk
        arrayPDFTemplate = ReadFromFile(templatesPath & parameters.pdfTemplates("quote"))
        ' The template bytes are wrapped in a read-only MemoryStream (writable False) for the
        ' Document to parse.
        quoteTemplate = New BinaryReader(New MemoryStream(arrayPDFTemplate, False))
        pdfDocument = New Document(quoteTemplate)

        ' Add Agent and Applicant information to the form
        AddAgentInformation("quote", agentInformation)
        AddApplicantInformation("quote", quote)

        ' pdfLookUp maps stored codes to display text. Plan-keyed tables are indexed by planId as
        ' a string.
        pdfFields("quote").Item("planName") = parameters.pdfLookUp("planName").Item(quote.planId.ToString)
        ' GetRateGuaranteeMonths turns category, plan type, deductible and the requested guarantee
        ' into a month count. Its string form is the key for the display text.
        pdfFields("quote").Item("rateGuarantee") = parameters.pdfLookUp("rateGuarantee").Item(GetRateGuaranteeMonths(category, planTypeId, quote.deductible, CStr(quote.rateGuarantee)).ToString)
        ' In a custom format "/" is the current culture's date separator, so the output is not
        ' fixed to slashes.
        pdfFields("quote").Item("effectiveDate") = quote.effectiveDate.ToString("MM/dd/yyyy")
        pdfFields("quote").Item("deductible") = parameters.pdfLookUp("deductible").Item(quote.deductible)
        pdfFields("quote").Item("coinsurance") = parameters.pdfLookUp("coinsurance").Item(quote.coinsurance)
        pdfFields("quote").Item("lifetimeMaximum") = parameters.pdfLookUp("lifetimeMaximum").Item(quote.lifetimeMaximum.ToString)
        pdfFields("quote").Item("ppoNetwork") = parameters.pdfLookUp("ppoNetwork").Item(quote.ppoNetwork)
        ' Only plans 1, 2, 4 and 5 show a looked-up copay. Every other plan id gets the fixed
        ' text.
        If quote.planId = 1 Or quote.planId = 2 Or quote.planId = 4 Or quote.planId = 5 Then
            pdfFields("quote").Item("drCopay") = parameters.pdfLookUp("drCopay").Item(quote.drCopay)
        Else
            pdfFields("quote").Item("drCopay") = "Subject to deductible / coin."
        End If
        ' Plans 3, 6, 7 and 8 show the discount card, and any id outside 1 to 8 falls to the fixed
        ' text.
        If quote.planId = 1 Or quote.planId = 2 Or quote.planId = 4 Or quote.planId = 5 Then
            pdfFields("quote").Item("rxBenefit") = parameters.pdfLookUp("rxBenefit").Item(quote.rxBenefit)
        ElseIf quote.planId = 3 Or quote.planId = 6 Then
            pdfFields("quote").Item("rxBenefit") = "Discount Drug Card"
        ElseIf quote.planId = 7 Or quote.planId = 8 Then
            pdfFields("quote").Item("rxBenefit") = "Discount Drug Card"
        Else
            pdfFields("quote").Item("rxBenefit") = "Subject to deductible / coin."
        End If


        ' 0 is a primary quote with an optional spouse. 1 is a child-only quote where the primary
        ' column holds the first child. Any other value sets no header or primary fields.
        Select Case quote.childQuote
            Case 0
                ' Base Quote Information
                pdfFields("quote").Item("premiumHeader") = "Primary     Spouse      Dep(s)         Total"
                ' "{0:f}" gives two decimals in the current culture, e.g. 123.4 becomes "123.40".
                pdfFields("quote").Item("appBasePremium") = String.Format("{0:f}", premiums("app").Item("basePremium"))
                pdfFields("quote").Item("app") = "Primary"
                pdfFields("quote").Item("appAge") = quote.appAge.ToString
                pdfFields("quote").Item("appSex") = quote.appSex
                pdfFields("quote").Item("appTob") = quote.appTob
                pdfFields("quote").Item("appType") = parameters.pdfLookUp("type").Item(quote.appType)
                ' A spouse sex of "-" means no spouse, so every spouse field is left unset.
                If quote.spsSex <> "-" Then
                    pdfFields("quote").Item("spsBasePremium") = String.Format("{0:f}", premiums("sps").Item("basePremium"))
                    pdfFields("quote").Item("sps") = "Spouse"
                    pdfFields("quote").Item("spsAge") = quote.spsAge.ToString
                    pdfFields("quote").Item("spsSex") = quote.spsSex
                    pdfFields("quote").Item("spsTob") = quote.spsTob
                    pdfFields("quote").Item("spsType") = parameters.pdfLookUp("type").Item(quote.spsType)
                End If
            Case 1
                ' Child Quote
                If quote.depCnt > 0 Then
                    pdfFields("quote").Item("premiumHeader") = "Primary Child    Add'l Child(ren)        Total"
                    pdfFields("quote").Item("appBasePremium") = String.Format("{0:f}", premiums("app").Item("basePremium"))
                    pdfFields("quote").Item("app") = "Primary Child"
                Else
                    pdfFields("quote").Item("premiumHeader") = "Primary Child                                      Total"
                    pdfFields("quote").Item("appBasePremium") = String.Format("{0:f}", premiums("app").Item("basePremium"))
                    pdfFields("quote").Item("app") = "Primary Child"
                End If

                ' A child quote shows no age and fixed nonsmoker and Preferred values in the
                ' primary slot.
                pdfFields("quote").Item("appAge") = "-"
                pdfFields("quote").Item("appSex") = quote.depSex
                pdfFields("quote").Item("appTob") = "N"
                pdfFields("quote").Item("appType") = "Preferred"
        End Select

        pdfFields("quote").Item("depCnt") = quote.depCnt.ToString
        ' The "dep" premiums are read only when there are dependents.
        If quote.depCnt > 0 Then pdfFields("quote").Item("depBasePremium") = String.Format("{0:f}", premiums("dep").Item("basePremium"))
        pdfFields("quote").Item("totalBasePremium") = String.Format("{0:f}", premiums("total").Item("basePremium"))

        ' Rate Ups Section
        If quote.childQuote = 0 Then
            ' Single quote
            If quote.appRateUp > 0 Or quote.spsRateUp > 0 Or quote.depRateUp > 0 Or (quote.depCnt > 0 And _
                    CInt(quote.depRateUp1 + quote.depRateUp2) + _
                    CInt(quote.depRateUp3 + quote.depRateUp4) + _
                    CInt(quote.depRateUp5 + quote.depRateUp6) + _
                        CInt(quote.depRateUp7 + quote.depRateUp8) + _
                        CInt(quote.depRateUp9 + quote.depRateUp10) > 0) Then
                ' A row is added when any single rate-up is positive or there are dependents whose
                ' ten rate-ups sum above 0. VB And evaluates both sides, so every depRateUp field
                ' is read even when depCnt is 0. Example: depRateUp1 = 25, others 0, depCnt = 1
                ' gives a sum of 25, so the dependent column gets "*".
                Dim rateUpRow() As String = {"Rate Up %", "", "", "", "", "False"}

                If quote.appRateUp > 0 Then rateUpRow(1) = quote.appRateUp.ToString & "%"
                If quote.spsRateUp > 0 Then rateUpRow(2) = quote.spsRateUp.ToString & "%"
                If quote.depCnt > 0 And _
                    CInt(quote.depRateUp1 + quote.depRateUp2) + _
                    CInt(quote.depRateUp3 + quote.depRateUp4) + _
                    CInt(quote.depRateUp5 + quote.depRateUp6) + _
                        CInt(quote.depRateUp7 + quote.depRateUp8) + _
                        CInt(quote.depRateUp9 + quote.depRateUp10) > 0 Then
                    ' The "*" points to the dependent rate-up footnote rows added further down.
                    rateUpRow(3) = "*"
                End If

                quotePremiums.Add(rateUpRow)
            End If
        Else
            ' Child Quote
            If quote.depRateUp > 0 Or (quote.depCnt > 0 And _
                    CInt(quote.depRateUp1 + quote.depRateUp2) + _
                    CInt(quote.depRateUp3 + quote.depRateUp4) + _
                    CInt(quote.depRateUp5 + quote.depRateUp6) + _
                        CInt(quote.depRateUp7 + quote.depRateUp8) + _
                        CInt(quote.depRateUp9 + quote.depRateUp10) > 0) Then
                Dim rateUpRow() As String = {"Rate Up %", "", "", "", "", "False"}

                ' In a child quote depRateUp fills the primary column, and the spouse column stays
                ' empty.
                If quote.depRateUp > 0 Then rateUpRow(1) = quote.depRateUp.ToString & "%"
                If quote.depCnt > 0 And _
                    CInt(quote.depRateUp1 + quote.depRateUp2) + _
                    CInt(quote.depRateUp3 + quote.depRateUp4) + _
                    CInt(quote.depRateUp5 + quote.depRateUp6) + _
                        CInt(quote.depRateUp7 + quote.depRateUp8) + _
                        CInt(quote.depRateUp9 + quote.depRateUp10) > 0 Then
                    rateUpRow(3) = "*"
                End If

                quotePremiums.Add(rateUpRow)
            End If
        End If


        ' The flag decides whether the "Optional Benefits" header row is added. Its conditions
        ' match the ones that add rider rows below, so the header appears only when at least one
        ' rider row follows. Example: lifetimeMaximum = 3 is above 2, so the flag is set.
        lifetimeMaximumBenefitFlag = False
        If quote.lifetimeMaximum > 2 Then lifetimeMaximumBenefitFlag = True
        If quote.childQuote = 0 Then
            ' Life insurance and maternity count only for a primary quote, the same as the rows
            ' added at 182.
            If Not quote.lifeInsurance = "N" Or Not quote.maternity = "N" Then lifetimeMaximumBenefitFlag = True
        End If
        If Not quote.supplementalAccident = "N" Then lifetimeMaximumBenefitFlag = True


        ' Only CO, GA, MS and TX have state riders, so other states add nothing here.
        Select Case quote.state
            Case "CO"
                If Not quote.state_CO_HHC = "N" Then lifetimeMaximumBenefitFlag = True

            Case "GA"
                If Not quote.state_GA_BMM = "N" Or Not quote.state_GA_BMT = "N" Or Not _
                       quote.state_GA_HHT = "N" Or Not quote.state_GA_MDB = "N" Or Not quote.state_GA_MOB = "N" Then
                    lifetimeMaximumBenefitFlag = True
                End If

            Case "MS"
                If Not quote.state_MS_DSM = "N" Or Not quote.state_MS_MAM = "N" Or Not quote.state_MS_MIL = "N" Or Not quote.state_MS_DAN = "N" Or Not quote.state_MS_CIM = "N" Then
                    lifetimeMaximumBenefitFlag = True
                End If

            Case "TX"
                If Not quote.state_TX_SMB = "N" Then lifetimeMaximumBenefitFlag = True

        End Select

        If lifetimeMaximumBenefitFlag Then
            ' Optional Benefits Section
            quotePremiums.Add(New String() {"Optional Benefits", "", "", "", "", "True"})
            ' Every rider row passes False as the last argument to GetQuotePremiums. Only the
            ' Total Premiums row below passes True.
            If quote.lifetimeMaximum > 2 Then quotePremiums.Add(Me.GetQuotePremiums("Lifetime Maximum", "lifetimeMaximum", quote, premiums, False))

            If quote.childQuote = 0 Then
                If Not quote.lifeInsurance = "N" Then quotePremiums.Add(Me.GetQuotePremiums(parameters.pdfLookUp("lifeInsurance").Item(quote.lifeInsurance), "lifeInsurance", quote, premiums, False))
                If Not quote.maternity = "N" Then
                    ' The partner's maternity entry is set to "" before the row is built. For a
                    ' female applicant that is the spouse entry, otherwise the applicant entry.
                    ' This writes into the caller's premiums table.
                    If quote.appSex = "F" Then
                        premiums("sps").Item("maternity") = ""
                    Else
                        premiums("app").Item("maternity") = ""
                    End If
                    quotePremiums.Add(Me.GetQuotePremiums("Maternity", "maternity", quote, premiums, False))
                End If
            End If

            If Not quote.supplementalAccident = "N" Then quotePremiums.Add(Me.GetQuotePremiums(parameters.pdfLookUp("supplementalAccident").Item(quote.supplementalAccident), "supplementalAccident", quote, premiums, False))

            Select Case quote.state


                Case "CO"
                    If Not quote.state_CO_HHC = "N" Then
                        ' Each rider label comes from pdfLookUp, keyed by the rider name and the
                        ' selected code. The amounts come from premiums under the same key name.
                        quotePremiums.Add(Me.GetQuotePremiums(parameters.pdfLookUp("state_CO_HHC").Item(quote.state_CO_HHC), "state_CO_HHC", quote, premiums, False))
                    End If

                Case "GA"
                    If Not quote.state_GA_BMM = "N" Then quotePremiums.Add(Me.GetQuotePremiums(parameters.pdfLookUp("state_GA_BMM").Item(quote.state_GA_BMM), "state_GA_BMM", quote, premiums, False))
                    If Not quote.state_GA_BMT = "N" Then quotePremiums.Add(Me.GetQuotePremiums(parameters.pdfLookUp("state_GA_BMT").Item(quote.state_GA_BMT), "state_GA_BMT", quote, premiums, False))
                    If Not quote.state_GA_HHT = "N" Then quotePremiums.Add(Me.GetQuotePremiums(parameters.pdfLookUp("state_GA_HHT").Item(quote.state_GA_HHT), "state_GA_HHT", quote, premiums, False))
                    If Not quote.state_GA_MDB = "N" Then quotePremiums.Add(Me.GetQuotePremiums(parameters.pdfLookUp("state_GA_MDB").Item(quote.state_GA_MDB), "state_GA_MDB", quote, premiums, False))
                    If Not quote.state_GA_MOB = "N" Then quotePremiums.Add(Me.GetQuotePremiums(parameters.pdfLookUp("state_GA_MOB").Item(quote.state_GA_MOB), "state_GA_MOB", quote, premiums, False))


                Case "MS"
                    If Not quote.state_MS_CIM = "N" Then quotePremiums.Add(Me.GetQuotePremiums(parameters.pdfLookUp("state_MS_CIM").Item(quote.state_MS_CIM), "state_MS_CIM", quote, premiums, False))
                    If Not quote.state_MS_DAN = "N" Then quotePremiums.Add(Me.GetQuotePremiums(parameters.pdfLookUp("state_MS_DAN").Item(quote.state_MS_DAN), "state_MS_DAN", quote, premiums, False))
                    If Not quote.state_MS_DSM = "N" Then quotePremiums.Add(Me.GetQuotePremiums(parameters.pdfLookUp("state_MS_DSM").Item(quote.state_MS_DSM), "state_MS_DSM", quote, premiums, False))
                    If Not quote.state_MS_MAM = "N" Then quotePremiums.Add(Me.GetQuotePremiums(parameters.pdfLookUp("state_MS_MAM").Item(quote.state_MS_MAM), "state_MS_MAM", quote, premiums, False))
                    If Not quote.state_MS_MIL = "N" Then quotePremiums.Add(Me.GetQuotePremiums(parameters.pdfLookUp("state_MS_MIL").Item(quote.state_MS_MIL), "state_MS_MIL", quote, premiums, False))


                Case "TX"
                    If Not quote.state_TX_SMB = "N" Then
                        quotePremiums.Add(Me.GetQuotePremiums(parameters.pdfLookUp("state_TX_SMB").Item(quote.state_TX_SMB), "state_TX_SMB", quote, premiums, False))
                    End If

            End Select
        End If

        quotePremiums.Add(Me.GetQuotePremiums("Total Premiums", "subTotalPremium", quote, premiums, True))
        ' The association fee row is added only for a positive fee. The label is the looked-up fee
        ' text followed by quote.association in parentheses.
        If premiums("fees").Item("association") > 0 Then
            quotePremiums.Add(New String() {String.Format("{0} ({1})", CType(parameters.pdfLookUp("fees").Item("association"), String), quote.association), _
            "", "", "", String.Format("{0:f}", premiums("fees").Item("association")), "False"})
        End If

        quotePremiums.Add(New String() {"Total Monthly Premium", "", "", "", String.Format("{0:f}", premiums("total").Item("totalPremium")), "True"})
        ' An all-empty row leaves a blank line between the monthly total and the fees.
        quotePremiums.Add(New String() {"", "", "", "", "", "False"})
        quotePremiums.Add(New String() {CType(parameters.pdfLookUp("fees").Item("application"), String), "", "", "", String.Format("{0:f}", premiums("fees").Item("application")), "False"})
        ' Only this amount gets a "$" prefix.
        quotePremiums.Add(New String() {"1st Month's Total Remittance", "", "", "", String.Format("${0:f}", premiums("total").Item("1stMonthPremium")), "True"})

        ' Add dependent rate ups/age break up information if dependents were selected
        If quote.depCnt > 0 And _
              CInt(quote.depRateUp1 + quote.depRateUp2) + _
              CInt(quote.depRateUp3 + quote.depRateUp4) + _
              CInt(quote.depRateUp5 + quote.depRateUp6) + _
                  CInt(quote.depRateUp7 + quote.depRateUp8) + _
                  CInt(quote.depRateUp9 + quote.depRateUp10) > 0 Then
            ' These footnote rows are added under the same dependent condition that put "*" in the
            ' rate-up row. Dependents are paired two per line. Example: depCnt = 3 gives "Dep 1:
            ' x%,   Dep 2: y%" and then "Dep 3: z%".
            quotePremiums.Add(New String() {"", "", "", "", "", "False"})
            quotePremiums.Add(New String() {"* Dependent Rate Up(s)", "", "", "", "", "True"})
            ' Break up rate ups by dependent
            If quote.depCnt >= 2 Then
                quotePremiums.Add(New String() {String.Format("Dep 1: {0}%,   Dep 2: {1}%", quote.depRateUp1, quote.depRateUp2), "", "", "", "", "False"})
            ElseIf quote.depCnt = 1 Then
                quotePremiums.Add(New String() {String.Format("Dep 1: {0}%", quote.depRateUp1), "", "", "", "", "False"})
            End If

            If quote.depCnt >= 4 Then
                quotePremiums.Add(New String() {String.Format("Dep 3: {0}%,   Dep 4: {1}%", quote.depRateUp3, quote.depRateUp4), "", "", "", "", "False"})
            ElseIf quote.depCnt = 3 Then
                quotePremiums.Add(New String() {String.Format("Dep 3: {0}%", quote.depRateUp3), "", "", "", "", "False"})
            End If

            If quote.depCnt >= 6 Then
                quotePremiums.Add(New String() {String.Format("Dep 5: {0}%,   Dep 6: {1}%", quote.depRateUp5, quote.depRateUp6), "", "", "", "", "False"})
            ElseIf quote.depCnt = 5 Then
                quotePremiums.Add(New String() {String.Format("Dep 5: {0}%", quote.depRateUp5), "", "", "", "", "False"})
            End If

            If quote.depCnt >= 8 Then
                quotePremiums.Add(New String() {String.Format("Dep 7: {0}%,   Dep 8: {1}%", quote.depRateUp7, quote.depRateUp8), "", "", "", "", "False"})
            ElseIf quote.depCnt = 7 Then
                quotePremiums.Add(New String() {String.Format("Dep 7: {0}%", quote.depRateUp7), "", "", "", "", "False"})
            End If

            If quote.depCnt = 10 Then
                quotePremiums.Add(New String() {String.Format("Dep 9: {0}%,   Dep 10: {1}%", quote.depRateUp9, quote.depRateUp10), "", "", "", "", "False"})
            ElseIf quote.depCnt = 9 Then
                quotePremiums.Add(New String() {String.Format("Dep 9: {0}%", quote.depRateUp9), "", "", "", "", "False"})
            End If
        End If

        ' Add the premium rows to the PDF
        If quotePremiums.Count > 0 Then
            ' Row n goes to fields such as "premiumDescription" & n, with "B" appended for bold
            ' rows. The template must hold a field of each variant for every row number used.
            ' Example: row 0 flagged "True" writes "premiumDescription0B".
            For counter = 0 To quotePremiums.Count - 1
                quoteArray = CType(quotePremiums(counter), Array)

                ' The "True"/"False" string in element 5 is converted for comparison with the
                ' Boolean True.
                If quoteArray(5) = True Then
                    premiumDescriptionSuffix = "B"
                Else
                    premiumDescriptionSuffix = ""
                End If

                pdfDocument.Pages(0).Fields("premiumDescription" & (counter + counterOffset) & premiumDescriptionSuffix).Value = quoteArray(0)
                pdfDocument.Pages(0).Fields("appPremium" & (counter + counterOffset) & premiumDescriptionSuffix).Value = quoteArray(1)
                pdfDocument.Pages(0).Fields("spsPremium" & (counter + counterOffset) & premiumDescriptionSuffix).Value = quoteArray(2)
                pdfDocument.Pages(0).Fields("depPremium" & (counter + counterOffset) & premiumDescriptionSuffix).Value = quoteArray(3)
                pdfDocument.Pages(0).Fields("totalPremium" & (counter + counterOffset) & premiumDescriptionSuffix).Value = quoteArray(4)

                ' Flattening turns the values into page content, so the returned PDF has no
                ' editable fields for these rows.
                pdfDocument.Pages(0).Fields("premiumDescription" & (counter + counterOffset) & premiumDescriptionSuffix).Flatten = True
                pdfDocument.Pages(0).Fields("appPremium" & (counter + counterOffset) & premiumDescriptionSuffix).Flatten = True
                pdfDocument.Pages(0).Fields("spsPremium" & (counter + counterOffset) & premiumDescriptionSuffix).Flatten = True
                pdfDocument.Pages(0).Fields("depPremium" & (counter + counterOffset) & premiumDescriptionSuffix).Flatten = True
                pdfDocument.Pages(0).Fields("totalPremium" & (counter + counterOffset) & premiumDescriptionSuffix).Flatten = True

            Next
        End If

        ' Add all the quote related fields
        For Each key As String In pdfFields("quote").Keys
            ' Every key in pdfFields("quote") must name a field on page 0, including those set by
            ' the agent and applicant helpers.
            pdfDocument.Pages(0).Fields(key).Value = pdfFields("quote").Item(key)
            pdfDocument.Pages(0).Fields(key).Flatten = True
        Next

        ' Add the common form fields to the PDF
        For Each key As String In pdfFields("common").Keys
            ' Common fields are written after the quote fields, so a key in both tables ends with
            ' the common value.
            pdfDocument.Pages(0).Fields(key).Value = pdfFields("common").Item(key)
            pdfDocument.Pages(0).Fields(key).Flatten = True
        Next

        ' Save the generated quote to a memory stream and return the array to the caller
        outputStream = New MemoryStream
        outputWriter = New BinaryWriter(outputStream)
        ' Write serializes the whole document through the BinaryWriter into outputStream.
        pdfDocument.Write(outputWriter)

        ' ToArray copies the full stream contents no matter where the stream position is.
        Return outputStream.ToArray()
    End Function
#End Region

End Class
