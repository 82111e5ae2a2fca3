' Assembles every rating factor for one quote into a nested Hashtable: group-level factors sit at
' the top level, per-member factors sit under "app", "sps" and "dep", and fees sit under "fees".
' GetFactors first turns quote fields into lookup keys (age strings, deductible code, family type,
' plan category, plan type). It then pulls each factor from the shared `cache` tables,
' `parameters`, the state factors and class-level rider values. Each factor is first added with a
' default and then overwritten by indexer only when it applies. A second Add of the same key would
' throw, so every override must follow its default.
Partial Public Class Rates

    ''' <summary>
    ''' Reads the quote but never changes it; the caller gets a fresh table each time.
    ''' </summary>
    Private Function GetFactors(ByVal quote As Quote) As Hashtable

        ' Ages stay strings because the cache tables are keyed by text. GetBaseRates converts them
        ' back to Int32.
        Dim appAge As String = quote.appAge.ToString
        Dim appGrpSize As Integer
        Dim appRateUp As Integer = quote.appRateUp
        Dim appSex As String = quote.appSex
        Dim appTob As String = quote.appTob
        Dim appType As String = quote.appType
        Dim baseRates As Hashtable
        Dim depGrpSize As Byte = quote.depCnt
        Dim depIDMO As String = "99"
        ' Adds the ten per-dependent rate-ups pairwise, converting each pair to Int32, into one
        ' total. The total is later spread evenly across the dependents.
        Dim depRateUp As Integer = Convert.ToInt32(quote.depRateUp1 + quote.depRateUp2) + Convert.ToInt32(quote.depRateUp3 + quote.depRateUp4) + Convert.ToInt32(quote.depRateUp5 + quote.depRateUp6) + Convert.ToInt32(quote.depRateUp7 + quote.depRateUp8) + Convert.ToInt32(quote.depRateUp9 + quote.depRateUp10)
        Dim depSex As String = quote.depSex
        Dim depTob As String = quote.depTob
        Dim depType As String = "P"
        Dim deductible As String
        Dim familyType As String
        Dim spsAge As String = quote.spsAge.ToString
        Dim spsRateUp As Integer = quote.spsRateUp
        Dim spsSex As String = quote.spsSex
        Dim spsTob As String = quote.spsTob
        Dim spsType As String = quote.spsType
        Dim planCategory As PlanCategory
        Dim planId As Integer = quote.planId
        Dim planTypeId As Integer
        Dim rateGuaranteeMonths As String
        Dim rates As Hashtable
        Dim stateFactors As Hashtable
        Dim tableState As String

        depType = "P"

        ' A childQuote of 1 selects ASO mode. The applicant slot is then priced with the
        ' dependent's attributes, spouse factors stay at their defaults, and maternity is skipped.
        Dim asoFactors As Boolean = (quote.childQuote = 1)


        ' if ASO, use the dependent's rates
        If asoFactors = True Then
            ' In ASO mode the applicant uses age key "0" for every age-keyed table and age 0 for
            ' base rates.
            appAge = "0"
            ' Takes the quote's single depRateUp field, not the ten-part total summed above.
            appRateUp = quote.depRateUp
            appSex = depSex
            appTob = depTob
            appType = depType
        End If

        ' Runs after the ASO copy, so an ASO applicant keeps the dependent's real sex and tobacco
        ' status. Every dependent lookup below then uses fixed sex "M", tobacco "N" and the age
        ' key in depIDMO.
        depSex = "M"
        depTob = "N"

        ' The applicant count decides the family type, the covered-lives column and the
        ' "applicantCount" entry.
        appGrpSize = GetApplicantCount(spsSex, depGrpSize, asoFactors)
        ' Maps the quote's deductible to the string key used by the guarantee, covered-lives and
        ' base-rate tables.
        deductible = parameters.valueLookUp("deductible").Item(quote.deductible).ToString
        familyType = GetFamilyType(appGrpSize)
        planCategory = parameters.GetPlanCategory(planId)
        ' Plan type is found by reverse lookup on the plan id as text; types 5 and 7 change the
        ' covered-lives rule below.
        planTypeId = parameters.reverseLookUp("planTypeId").Item(planId.ToString)

        rates = New Hashtable
        rates.Add("app", New Hashtable)
        rates.Add("sps", New Hashtable)
        rates.Add("dep", New Hashtable)
        rates.Add("fees", New Hashtable)
        rates.Add("applicantCount", appGrpSize)

        ' Returns the table that supplies the state factor, the HSA variants, the spouse discounts
        ' and the area factors read below.
        stateFactors = GetStateFactors(quote.effectiveDate, quote.zip)

        ' The trend factor is a three-level lookup keyed by the effective date's year, month and
        ' day as unpadded strings, e.g. "2", not "02".
        rates.Add("trendFactor", cache("trend").Item(quote.effectiveDate.Year.ToString).Item(quote.effectiveDate.Month.ToString).Item(quote.effectiveDate.Day.ToString))

        rates.Add("stateFactor", 1.0F)
        ' Only PPO uses stateFactor; every other category, including HSA, takes
        ' stateFactorHSA.
        If planCategory = PlanCategory.PPO Then
            rates("stateFactor") = stateFactors("stateFactor")
        Else
            rates("stateFactor") = stateFactors("stateFactorHSA")
        End If

        rates.Add("HSAPlusMarketingFactor", 1.0F)
        If planCategory = PlanCategory.HSAPLUS Then
            rates("HSAPlusMarketingFactor") = stateFactors("HSAPlusMarketingFactor")
        End If

        ' Two steps: the state and PPO network give a key, and that key is then read from
        ' stateFactors.
        rates.Add("areaFactor", stateFactors(cache("networks_by_state").Item(quote.state).Item(quote.ppoNetwork)))

        ' get rate guarantee
        rateGuaranteeMonths = GetRateGuaranteeMonths _
            (planCategory, planTypeId, quote.deductible, quote.rateGuarantee).ToString
        ' The guarantee table is keyed by family type, guarantee months and deductible, in that
        ' order.
        rates.Add("rateGuaranteeFactor", cache("guarantee").Item(familyType).Item(rateGuaranteeMonths).Item(deductible))
        ' Family quotes with no entry fall back to the individual ("I") table for the same months
        ' and deductible.
        If familyType = "F" And rates("rateGuaranteeFactor") Is Nothing Then
            rates("rateGuaranteeFactor") = cache("guarantee").Item("I").Item(rateGuaranteeMonths).Item(deductible)
        End If

        rates.Add("spsDiscount", 1.0F)
        ' With no spouse or in ASO mode the discount stays a neutral 1.0.
        If asoFactors = True Or spsSex = "-" Then
            rates("spsDiscount") = 1.0F
        ElseIf planCategory = PlanCategory.HSAPLUS Then
            rates("spsDiscount") = stateFactors("HSAPlusSpsDiscountFactor")
        Else
            rates("spsDiscount") = stateFactors("spsDiscountFactor")
        End If


        ' HSA Plus and defined contribution fund and 99999 margin plans get automatic coveredLives factor
        rates.Add("coveredLivesFactor", 0.0F)
        ' HSAPLUS and PPO always get 1.0. Plan types 5 and 7 get 1.0 only for a single
        ' applicant. Other multi-applicant quotes read the table, capped at maxApplicants.
        If planCategory = PlanCategory.HSAPLUS Or planCategory = PlanCategory.PPO Then
            rates("coveredLivesFactor") = 1.0F
        ElseIf planTypeId = 5 Or planTypeId = 7 Then
            If appGrpSize > 1 Then
                rates("coveredLivesFactor") = 0.0F
            Else
                rates("coveredLivesFactor") = 1.0F
            End If
        ElseIf appGrpSize > 1 Then
            Dim tableName As String
            tableName = GetTableState("coveredLives", planCategory, quote.state)
            If appGrpSize > maxApplicants Then
                ' Counts above maxApplicants reuse the maxApplicants column. For example, if
                ' maxApplicants were 4, a group of 6 would read column "4".
                rates("coveredLivesFactor") = cache("coveredLives").Item(planCategory.ToString).Item(tableName).Item(deductible).Item(maxApplicants.ToString)
            Else
                rates("coveredLivesFactor") = cache("coveredLives").Item(planCategory.ToString).Item(tableName).Item(deductible).Item(appGrpSize.ToString)
            End If
        Else
            ' Single-applicant quotes outside HSAPLUS, PPO and plan types 5 and 7 get 0.0 here.
            rates("coveredLivesFactor") = 0.0F
        End If

        ' Computed from the whole quote; the result is stored as-is.
        rates.Add("coinsuranceFactor", GetCoinsuranceFactor(quote))

        ' populate base rates
        baseRates = GetBaseRates(planCategory, familyType, quote.state, deductible, Convert.ToInt32(appAge), appSex _
            , Convert.ToInt32(spsAge), spsSex, Convert.ToInt32(depIDMO), depSex)


        ' Zero out base rates to allow for quotes without a spouse; children are not configured to offer without a spouse/domestic partner
        rates("app").Add("baseRate", 0.0F)
        ' Each member's base rate starts at 0.0 and stays 0.0 unless a later branch copies it from
        ' baseRates.
        rates("sps").Add("baseRate", 0.0F)
        rates("dep").Add("baseRate", 0.0F)


        'special exception for AMT Colorado
        If planCategory = PlanCategory.HSAPLUS And quote.state = "CO" Then

            ' don't apply "regular" rates for AMT Colorado

        Else
            ' money tables for primary quotes
            rates("app")("baseRate") = baseRates("app")
        End If


        ' The spouse base rate is copied only when there is a spouse ("-" marks none) and the
        ' quote is not ASO.
        If asoFactors = False Then
            If spsSex <> "-" Then
                'special exception for AMT Colorado
                If planCategory = PlanCategory.HSAPLUS And quote.state = "CO" Then

                    ' don't apply "regular" rates for AMT Colorado

                Else
                    ' money table for spouse
                    rates("sps")("baseRate") = baseRates("sps")
                End If
            End If
        End If

        ' Dependents get one base rate, not one per dependent; depGrpSize only gates whether it
        ' applies.
        If depGrpSize > 0 Then
            'special exception for AMT Colorado
            If planCategory = PlanCategory.HSAPLUS And quote.state = "CO" Then

                ' don't apply "regular" rates for AMT Colorado

            Else
                ' money table for dep's
                rates("dep")("baseRate") = baseRates("dep")
            End If
        End If

        ' no risk factors on full plans
        rates("app").Add("riskFactor", 1.0F)
        ' The spouse defaults to 0.0, while the applicant and dependent default to 1.0. A missing
        ' spouse therefore keeps 0.0 rather than a neutral multiplier.
        rates("sps").Add("riskFactor", 0.0F)
        rates("dep").Add("riskFactor", 1.0F)
        ' Applicant type "S" carries a 1.15 load. The spouse takes 1.15 for any type other than
        ' "P".
        If appType = "S" Then
            rates("app")("riskFactor") = 1.15F
        End If


        If asoFactors = False Then
            If spsSex <> "-" Then
                If spsType = "P" Then
                    rates("sps")("riskFactor") = 1.0F
                Else
                    rates("sps")("riskFactor") = 1.15F
                End If
            End If
        End If

        ' no tobacco factors for full plans
        tableState = GetTableState("tobacco", planCategory, quote.state)
        rates("app").Add("tobaccoFactor", 1.0F)
        rates("sps").Add("tobaccoFactor", 0.0F)
        rates("dep").Add("tobaccoFactor", 1.0F)
        If appTob = "Y" Then
            ' Tobacco loads are keyed by age string only, with no sex key. Dependents never get
            ' one because depTob is fixed to "N".
            rates("app")("tobaccoFactor") = cache("tobacco").Item(planCategory.ToString).Item(tableState).Item(appAge)
        End If

        If asoFactors = False Then


            If spsSex <> "-" Then
                If spsTob = "Y" Then
                    ' A spouse who is present but not a smoker gets 1.0, not the default 0.0.
                    rates("sps")("tobaccoFactor") = cache("tobacco").Item(planCategory.ToString).Item(tableState).Item(spsAge)
                Else
                    rates("sps")("tobaccoFactor") = 1.0F
                End If
            End If
        End If

        ' no rate ups on full plans
        rates("app").Add("rateUp", 1.0F)
        rates("sps").Add("rateUp", 1.0F)
        rates("dep").Add("rateUp", 1.0F)
        ' The empty Then branch means only a non-zero rate-up is applied. It is a percentage
        ' turned into a multiplier, e.g. 25 gives 1.25.
        If appRateUp = 0 Then Else rates("app")("rateUp") = (appRateUp * 0.01) + 1
        If asoFactors = False Then
            If spsSex <> "-" Then
                If spsRateUp = 0 Then Else rates("sps")("rateUp") = (spsRateUp * 0.01) + 1
            End If
        End If

        If depGrpSize > 0 Then
            ' divide depRateUp such that, in summation, the group 
            ' of dependents includes the single instance of depRateUp
            rates("dep")("rateUp") = ((depRateUp / depGrpSize) * 0.01) + 1
        End If


        rates("app").Add("drCopay", 0.0F)
        rates("sps").Add("drCopay", 0.0F)
        rates("dep").Add("drCopay", 0.0F)
        ' The doctor copay factor applies only to plan ids 1, 2, 4 and 5. It is keyed by table
        ' state, age, sex, copay code and coinsurance.
        If planId = 1 Or planId = 2 Or planId = 4 _
            Or planId = 5 Then

            tableState = GetTableState("drCopay", planCategory, quote.state)
            ' GetDrCopay turns the quote's copay choice into the key used for this plan id.
            Dim drCopay As String = GetDrCopay(planId, quote.drCopay)
            rates("app")("drCopay") = cache("drCopay").Item(tableState).Item(appAge).Item(appSex).Item(drCopay).Item(quote.coinsurance)

            If asoFactors = False Then

                If spsSex <> "-" Then
                    rates("sps")("drCopay") = cache("drCopay").Item(tableState).Item(spsAge).Item(spsSex).Item(drCopay).Item(quote.coinsurance)
                End If

            End If

            If depGrpSize > 0 Then
                rates("dep")("drCopay") = cache("drCopay").Item(tableState).Item(depIDMO).Item(depSex).Item(drCopay).Item(quote.coinsurance)
            End If
        End If

        rates("app").Add("rxBenefit", 0.0F)
        rates("sps").Add("rxBenefit", 0.0F)
        rates("dep").Add("rxBenefit", 0.0F)
        ' The Rx benefit adds plan id 6 to the drCopay plan set. It is keyed by age, sex, plan id
        ' and the code from GetRxBenefit.
        If planId = 1 Or planId = 2 Or planId = 4 Or planId = 5 _
            Or planId = 6 Then
            Dim rxBenefit As String = GetRxBenefit(planId, quote.state, quote.rxBenefit)
            rates("app")("rxBenefit") = cache("rxBenefit").Item(appAge).Item(appSex).Item(planId.ToString).Item(rxBenefit)
            If asoFactors = False Then
                If spsSex <> "-" Then
                    rates("sps")("rxBenefit") = cache("rxBenefit").Item(spsAge).Item(spsSex).Item(planId.ToString).Item(rxBenefit)
                End If
            End If
            If depGrpSize > 0 Then
                rates("dep")("rxBenefit") = cache("rxBenefit").Item(depIDMO).Item(depSex).Item(planId.ToString).Item(rxBenefit)
            End If
        End If

        ' Maternity is a single group-level amount taken from the class-level maternity value, not
        ' a per-member table.
        rates.Add("maternity", 0.0F)
        If asoFactors = False Then
            If quote.maternity = "Y" Then
                ' Maternity is added only for categories other than HSA and HSAPLUS, and never on ASO
                ' quotes.
                If (Not planCategory = PlanCategory.HSA And _
                    Not planCategory = PlanCategory.HSAPLUS) Then
                    rates("maternity") = maternity
                End If
            End If
        End If

        ' GetSupplementalAccident returns "N" when no supplemental accident option is taken.
        Dim supplementalAccident As String = GetSupplementalAccident(quote.supplementalAccident)

        rates("app").Add("supplementalAccident", 0.0F)
        rates("sps").Add("supplementalAccident", 0.0F)
        rates("dep").Add("supplementalAccident", 0.0F)

        If supplementalAccident <> "N" Then
            rates("app")("supplementalAccident") = _
                cache("supplementalAccident").Item(appAge) _
                    .Item(appSex).Item(supplementalAccident)
            If asoFactors = False Then
                If spsSex <> "-" Then
                    rates("sps")("supplementalAccident") = _
                        cache("supplementalAccident").Item(spsAge) _
                            .Item(spsSex).Item(supplementalAccident)
                End If
            End If
            If depGrpSize > 0 Then
                rates("dep")("supplementalAccident") = _
                    cache("supplementalAccident").Item(depIDMO).Item(depSex).Item(supplementalAccident)
            End If
        End If

        rates("app").Add("lifetimeMaximum", 0.0F)
        rates("sps").Add("lifetimeMaximum", 0.0F)
        rates("dep").Add("lifetimeMaximum", 0.0F)
        ' The lifetime maximum factor is always looked up for the applicant, keyed by the quote's
        ' lifetimeMaximum as text.
        rates("app")("lifetimeMaximum") = cache("lifetimeMaximum").Item(appAge).Item(appSex).Item(quote.lifetimeMaximum.ToString)
        If asoFactors = False Then
            If spsSex <> "-" Then
                rates("sps")("lifetimeMaximum") = cache("lifetimeMaximum").Item(spsAge).Item(spsSex).Item(quote.lifetimeMaximum.ToString)
            End If
        End If
        If depGrpSize > 0 Then
            rates("dep")("lifetimeMaximum") = cache("lifetimeMaximum").Item(depIDMO).Item(depSex).Item(quote.lifetimeMaximum.ToString)
        End If


        rates("app").Add("lifeInsurance", 0.0F)
        rates("sps").Add("lifeInsurance", 0.0F)
        rates("dep").Add("lifeInsurance", 0.0F)
        ' Any lifeInsurance value other than "N" covers the applicant. Only "F" also covers the
        ' spouse and dependents.
        If quote.lifeInsurance = "N" Then Else rates("app")("lifeInsurance") = _
            cache("lifeInsurance").Item(appAge).Item(appSex)
        If asoFactors = False Then
            If spsSex <> "-" Then
                If quote.lifeInsurance = "F" Then
                    rates("sps")("lifeInsurance") = cache("lifeInsurance").Item(spsAge).Item(spsSex)
                End If
            End If
        End If
        If depGrpSize > 0 Then

            If quote.lifeInsurance = "F" Then
                rates("dep")("lifeInsurance") = cache("lifeInsurance").Item(depIDMO).Item(depSex)
            End If
        End If

        rates("app").Add("state_CO_HHC", 0.0F)
        rates("sps").Add("state_CO_HHC", 0.0F)
        rates("dep").Add("state_CO_HHC", 0.0F)
        ' This rider applies only to Colorado quotes that opt in. It reads a per-member table
        ' keyed by age and sex.
        If quote.state = "CO" And quote.state_CO_HHC = "Y" Then
            rates("app")("state_CO_HHC") = cache("state_CO_HHC").Item(appAge).Item(appSex)
            If asoFactors = False Then
                If spsSex <> "-" Then
                    rates("sps")("state_CO_HHC") = cache("state_CO_HHC").Item(spsAge).Item(spsSex)
                End If
            End If
            If depGrpSize > 0 Then
                rates("dep")("state_CO_HHC") = cache("state_CO_HHC").Item(depIDMO).Item(depSex)
            End If
        End If

        ' The Georgia riders are group-level flags. Each selected one copies a class-level value,
        ' not a table entry.
        rates.Add("state_GA_BMM", 0.0F)
        rates.Add("state_GA_BMT", 0.0F)
        rates.Add("state_GA_HHT", 0.0F)
        rates.Add("state_GA_MDB", 0.0F)
        rates.Add("state_GA_MOB", 0.0F)
        If quote.state = "GA" Then
            If quote.state_GA_BMM = "Y" Then rates("state_GA_BMM") = state_GA_BMM
            If quote.state_GA_BMT = "Y" Then rates("state_GA_BMT") = state_GA_BMT
            If quote.state_GA_HHT = "Y" Then rates("state_GA_HHT") = state_GA_HHT
            If quote.state_GA_MDB = "Y" Then rates("state_GA_MDB") = state_GA_MDB
            If quote.state_GA_MOB = "Y" Then rates("state_GA_MOB") = state_GA_MOB
        End If

        ' All five Mississippi rider keys are added to every member table, even outside
        ' Mississippi, so later code can read them without checking.
        rates("app").Add("state_MS_DSM", 0.0F)
        rates("app").Add("state_MS_MAM", 0.0F)
        rates("app").Add("state_MS_MIL", 0.0F)
        rates("app").Add("state_MS_DAN", 0.0F)
        rates("app").Add("state_MS_CIM", 0.0F)

        rates("sps").Add("state_MS_DSM", 0.0F)
        rates("sps").Add("state_MS_MAM", 0.0F)
        rates("sps").Add("state_MS_MIL", 0.0F)
        rates("sps").Add("state_MS_DAN", 0.0F)
        rates("sps").Add("state_MS_CIM", 0.0F)

        rates("dep").Add("state_MS_DSM", 0.0F)
        rates("dep").Add("state_MS_MAM", 0.0F)
        rates("dep").Add("state_MS_MIL", 0.0F)
        rates("dep").Add("state_MS_DAN", 0.0F)
        rates("dep").Add("state_MS_CIM", 0.0F)

        If quote.state = "MS" Then

            If quote.state_MS_DSM = "Y" Then
                ' Mississippi riders share one cache table, keyed first by rider code and then by
                ' age and sex.
                rates("app")("state_MS_DSM") = cache("state_MS_ALL").Item("DSM").Item(appAge).Item(appSex)
            End If

            If quote.state_MS_MAM = "Y" Then
                rates("app")("state_MS_MAM") = cache("state_MS_ALL").Item("MAM").Item(appAge).Item(appSex)
            End If

            If quote.state_MS_MIL = "Y" Then
                rates("app")("state_MS_MIL") = cache("state_MS_ALL").Item("MIL").Item(appAge).Item(appSex)
            End If

            If quote.state_MS_DAN = "Y" Then
                rates("app")("state_MS_DAN") = cache("state_MS_ALL").Item("DAN").Item(appAge).Item(appSex)
            End If

            If quote.state_MS_CIM = "Y" Then
                rates("app")("state_MS_CIM") = cache("state_MS_ALL").Item("CIM").Item(appAge).Item(appSex)
            End If

            If asoFactors = False Then
                If spsSex <> "-" Then

                    If quote.state_MS_DSM = "Y" Then
                        rates("sps")("state_MS_DSM") = cache("state_MS_ALL").Item("DSM").Item(spsAge).Item(spsSex)
                    End If

                    If quote.state_MS_MAM = "Y" Then
                        rates("sps")("state_MS_MAM") = cache("state_MS_ALL").Item("MAM").Item(spsAge).Item(spsSex)
                    End If

                    If quote.state_MS_MIL = "Y" Then
                        rates("sps")("state_MS_MIL") = cache("state_MS_ALL").Item("MIL").Item(spsAge).Item(spsSex)
                    End If

                    If quote.state_MS_DAN = "Y" Then
                        rates("sps")("state_MS_DAN") = cache("state_MS_ALL").Item("DAN").Item(spsAge).Item(spsSex)
                    End If

                    If quote.state_MS_CIM = "Y" Then
                        rates("sps")("state_MS_CIM") = cache("state_MS_ALL").Item("CIM").Item(spsAge).Item(spsSex)
                    End If

                End If
            End If

            ' Each dependent rider follows the applicant's choice; there is no separate dependent
            ' flag.
            If depGrpSize > 0 Then

                If quote.state_MS_DSM = "Y" Then
                    rates("dep")("state_MS_DSM") = cache("state_MS_ALL").Item("DSM").Item(depIDMO).Item(depSex)
                End If

                If quote.state_MS_MAM = "Y" Then
                    rates("dep")("state_MS_MAM") = cache("state_MS_ALL").Item("MAM").Item(depIDMO).Item(depSex)
                End If

                If quote.state_MS_MIL = "Y" Then
                    rates("dep")("state_MS_MIL") = cache("state_MS_ALL").Item("MIL").Item(depIDMO).Item(depSex)
                End If

                If quote.state_MS_DAN = "Y" Then
                    rates("dep")("state_MS_DAN") = cache("state_MS_ALL").Item("DAN").Item(depIDMO).Item(depSex)
                End If

                If quote.state_MS_CIM = "Y" Then
                    rates("dep")("state_MS_CIM") = cache("state_MS_ALL").Item("CIM").Item(depIDMO).Item(depSex)
                End If

            End If

        End If

        ' This entry defaults to 1.0 rather than 0.0 and takes the class-level value only for
        ' Texas quotes that opt in.
        rates.Add("state_TX_SMB", 1.0F)
        If quote.state = "TX" And quote.state_TX_SMB = "Y" Then
            rates("state_TX_SMB") = state_TX_SMB
        End If

        ' fee factors for quotes
        rates("fees").Add("application", 0.0F)
        rates("fees").Add("association", 0.0F)
        tableState = GetTableState("application_fee", planCategory, quote.state)
        ' The application fee is always set, keyed by the class-level IMO value and then the fee
        ' table state.
        rates("fees")("application") = cache("application_fee").Item(IMO.ToString).Item(tableState)

        If quote.association <> "N" Then
            ' The association fee is delegated to GetAssociationFee with the whole quote. It stays
            ' 0.0 when association is "N".
            rates("fees")("association") = GetAssociationFee(quote)
        End If

        ' The caller receives the nested table; every key listed above is present whether or not
        ' its factor applied.
        Return rates

    End Function

End Class
