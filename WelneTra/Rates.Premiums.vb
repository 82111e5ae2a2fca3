' Computes a quote's premium breakdown from a table of rating factors that has already been
' assembled, and returns nested Hashtables keyed by member group (app, sps, dep), fees and total.
' GetPremiums first builds each member's base rate from risk, tobacco and rate-up multipliers. It
' then builds three combined discount multipliers, one each for the medical, copay and pharmacy
' parts, and applies them alongside maternity, state fees and flat riders. Amounts are rounded to
' cents after each product and multipliers to three places, so results depend on the order of the
' steps.
Imports WelneTra.Database
Imports WelneTra.Parameters
Imports WelneTra.Quote

Partial Public Class Rates

    ''' <summary>
    ''' Returns a Hashtable with five keys. The app, sps and dep tables get per-member figures only
    ''' when breakOutMode is Include, while fees and total are always filled. Factors are read by
    ''' name through late binding from factors or its app, sps, dep and fees subtables, and each is
    ''' converted on assignment.
    ''' </summary>
    Private Function GetPremiums(ByVal quoteData As Quote, ByVal factors As Hashtable, Optional ByVal breakOutMode As BreakOuts = BreakOuts.Include) As Hashtable

        ' instantiate object to return data
        Dim retval As New Hashtable
        ' Each section starts as an empty table so callers can index all five keys even when the
        ' per-member breakout is skipped; fees is replaced further down.
        retval.Add("app", New Hashtable)
        retval.Add("sps", New Hashtable)
        retval.Add("dep", New Hashtable)
        retval.Add("fees", New Hashtable)
        retval.Add("total", New Hashtable)

        ' set factors used to calculate the premiums
        Dim trendFactor As Decimal = factors("trendFactor")
        ' Trend is reused well beyond the discount multipliers: it also scales maternity and every
        ' state fee for all three member groups.
        Dim areaFactor As Decimal = factors("areaFactor")

        ' set factors used in calculating discount
        Dim discount As Decimal = factors("spsDiscount")
        ' Discount and rate guarantee enter all three discount multipliers; rate guarantee also
        ' enters maternity, while discount does not.
        Dim rateGuaranteeFactor As Decimal = factors("rateGuaranteeFactor")

        ' get maternity factor
        Dim maternityFactor As Decimal = factors("maternity")

        ' set multipliers for risk, tobacco rateup and rate up
        Dim appRiskFactor As Decimal = factors("app")("riskFactor")
        Dim tobaccoRateUp As Decimal = factors("app")("tobaccoFactor")
        Dim appRateUp As Decimal = factors("app")("rateUp")
        Dim spsRiskFactor As Decimal = factors("sps")("riskFactor")
        Dim tobaccoRateUpSps As Decimal = factors("sps")("tobaccoFactor")
        Dim spsRateUp As Decimal = factors("sps")("rateUp")
        Dim depRiskFactor As Decimal = factors("dep")("riskFactor")
        Dim tobaccoRateUpDep As Decimal = factors("dep")("tobaccoFactor")
        Dim depRateUp As Decimal = factors("dep")("rateUp")
        ' A dependent count of zero makes every dependent premium, fee and rider zero, and the
        ' dependent subtotal then stays 0 because its medical premium is not above zero.
        Dim depCount As Decimal = quoteData.depCnt

        ' set variables for calculated premiums (total, copay, pharmacy)
        Dim appPremEx1 As Decimal = factors("app")("baseRate")
        ' Undiscounted base premium is baseRate × risk × tobacco × rate-up, rounded away from zero
        ' to cents; for example 200 × 1.1 × 1.25 × 1 gives 275.00.
        appPremEx1 *= appRiskFactor
        appPremEx1 *= tobaccoRateUp
        appPremEx1 *= appRateUp
        appPremEx1 = Math.Round(appPremEx1, 2, MidpointRounding.AwayFromZero)
        Dim spsPremEx1 As Decimal = factors("sps")("baseRate")
        spsPremEx1 *= spsRiskFactor
        spsPremEx1 *= tobaccoRateUpSps
        spsPremEx1 *= spsRateUp
        spsPremEx1 = Math.Round(spsPremEx1, 2, MidpointRounding.AwayFromZero)
        Dim depPremEx1 As Decimal = factors("dep")("baseRate")
        ' The dependent base rate is per dependent, so it is scaled by the count first; 2
        ' dependents at 90 with every other factor 1 give 180.00.
        depPremEx1 *= depCount
        depPremEx1 *= depRiskFactor
        depPremEx1 *= tobaccoRateUpDep
        depPremEx1 *= depRateUp
        depPremEx1 = Math.Round(depPremEx1, 2, MidpointRounding.AwayFromZero)

        ' Full discount multiplier for the medical part: trend, state, marketing, area, discount,
        ' rate guarantee, covered-lives and coinsurance factors, then the Georgia and Texas state
        ' factors.
        Dim discountedRate As Decimal = trendFactor
        discountedRate *= CDec(factors("stateFactor"))
        discountedRate *= CDec(factors("HSAPlusMarketingFactor"))
        discountedRate *= areaFactor
        discountedRate *= discount
        discountedRate *= rateGuaranteeFactor
        discountedRate *= CDec(factors("coveredLivesFactor"))
        discountedRate *= CDec(factors("coinsuranceFactor"))
        ' The five Georgia factors are summed and added to 1, so they act as surcharges that leave
        ' the rate unchanged when all are zero; a sum of 0.02 multiplies by 1.02.
        discountedRate *= CDec(factors("state_GA_BMM") _
                            + factors("state_GA_BMT") _
                            + factors("state_GA_HHT") _
                            + factors("state_GA_MDB") _
                            + factors("state_GA_MOB") + 1)
        discountedRate *= CDec(factors("state_TX_SMB"))
        ' Rounded to three places before use: trend 1.05 and area 1.1 with the other factors at 1
        ' give 1.155, and a further 1.02 gives 1.1781, stored as 1.178.
        discountedRate = Math.Round(discountedRate, 3, MidpointRounding.AwayFromZero)

        ' The copay multiplier keeps trend, area, discount, rate guarantee and the state
        ' surcharges, but omits the state, marketing, covered-lives and coinsurance factors of the
        ' medical multiplier.
        Dim discountedRateCopay As Decimal = trendFactor
        discountedRateCopay *= areaFactor
        discountedRateCopay *= discount
        discountedRateCopay *= rateGuaranteeFactor
        discountedRateCopay *= CDec(factors("state_GA_BMM") _
                            + factors("state_GA_BMT") _
                            + factors("state_GA_HHT") _
                            + factors("state_GA_MDB") _
                            + factors("state_GA_MOB") + 1)
        discountedRateCopay *= CDec(factors("state_TX_SMB"))
        discountedRateCopay = Math.Round(discountedRateCopay, 3, MidpointRounding.AwayFromZero)

        ' The pharmacy multiplier also drops the area factor, leaving trend, discount, rate
        ' guarantee and the state surcharges.
        Dim discountedRateRx As Decimal = trendFactor
        discountedRateRx *= discount
        discountedRateRx *= rateGuaranteeFactor
        discountedRateRx *= CDec(factors("state_GA_BMM") _
                            + factors("state_GA_BMT") _
                            + factors("state_GA_HHT") _
                            + factors("state_GA_MDB") _
                            + factors("state_GA_MOB") + 1)
        discountedRateRx *= CDec(factors("state_TX_SMB"))
        discountedRateRx = Math.Round(discountedRateRx, 3, MidpointRounding.AwayFromZero)

        ' Discounted medical premium; a base of 275.00 times 1.155 gives 317.625, which rounds
        ' away from zero to 317.63.
        Dim appPremEx2 As Decimal = appPremEx1
        appPremEx2 *= discountedRate
        appPremEx2 = Math.Round(appPremEx2, 2, MidpointRounding.AwayFromZero)
        ' Copay and pharmacy start from their own base amounts and take the same member
        ' multipliers plus their own discount multiplier. They are rounded once at the end,
        ' whereas the medical premium is also rounded before discounting.
        Dim appCopayPremEx1 As Decimal = factors("app")("drCopay")
        appCopayPremEx1 *= appRiskFactor
        appCopayPremEx1 *= tobaccoRateUp
        appCopayPremEx1 *= appRateUp
        appCopayPremEx1 *= discountedRateCopay
        appCopayPremEx1 = Math.Round(appCopayPremEx1, 2, MidpointRounding.AwayFromZero)
        Dim appPharmPremEx1 As Decimal = factors("app")("rxBenefit")
        appPharmPremEx1 *= appRiskFactor
        appPharmPremEx1 *= tobaccoRateUp
        appPharmPremEx1 *= appRateUp
        appPharmPremEx1 *= discountedRateRx
        appPharmPremEx1 = Math.Round(appPharmPremEx1, 2, MidpointRounding.AwayFromZero)

        ' set maternity rate
        Dim maternityPremium As Decimal = 0
        ' Maternity applies only when the quote is not a child quote and the applicant sex is
        ' exactly "F". It takes trend and rate guarantee but none of the discount, area or state
        ' factors, and stays 0 otherwise.
        If quoteData.childQuote = 0 And quoteData.appSex = "F" Then
            maternityPremium = maternityFactor
            maternityPremium *= appRiskFactor
            maternityPremium *= tobaccoRateUp
            maternityPremium *= rateGuaranteeFactor
            maternityPremium *= appRateUp
            maternityPremium *= trendFactor
            maternityPremium = Math.Round(maternityPremium, 2, MidpointRounding.AwayFromZero)
        End If

        'Calculate CO HHC fees
        Dim appHHfee As Decimal = 0
        ' Each state fee is the member's fee factor times trend, rounded to cents; a fee factor of
        ' 0 yields 0, which lets all six fees be summed into the subtotal whatever the state.
        appHHfee += factors("app")("state_CO_HHC")
        appHHfee *= trendFactor
        appHHfee = Math.Round(appHHfee, 2, MidpointRounding.AwayFromZero)

        'Calculate Mississippi DSM fees
        Dim appDSMfee As Decimal = 0
        appDSMfee += factors("app")("state_MS_DSM")
        appDSMfee *= trendFactor
        appDSMfee = Math.Round(appDSMfee, 2, MidpointRounding.AwayFromZero)

        'Calculate Mississippi MAM fees
        Dim appMAMfee As Decimal = 0
        appMAMfee += factors("app")("state_MS_MAM")
        appMAMfee *= trendFactor
        appMAMfee = Math.Round(appMAMfee, 2, MidpointRounding.AwayFromZero)

        'Calculate Mississippi MIL fees
        Dim appMILfee As Decimal = 0
        appMILfee += factors("app")("state_MS_MIL")
        appMILfee *= trendFactor
        appMILfee = Math.Round(appMILfee, 2, MidpointRounding.AwayFromZero)

        'Calculate Mississippi MB fees
        Dim appMBfee As Decimal = 0
        appMBfee += factors("app")("state_MS_DAN")
        appMBfee *= trendFactor
        appMBfee = Math.Round(appMBfee, 2, MidpointRounding.AwayFromZero)

        'Calculate Mississippi DB fees
        Dim appDBfee As Decimal = 0
        appDBfee += factors("app")("state_MS_CIM")
        appDBfee *= trendFactor
        appDBfee = Math.Round(appDBfee, 2, MidpointRounding.AwayFromZero)

        'Calculate odd fees
        Dim appOdds As Double = factors("app")("supplementalAccident")
        appOdds += factors("app")("lifeInsurance")
        appOdds += factors("app")("lifetimeMaximum")

        ' set variable for total of applicant
        Dim appTotalPrem As Double = 0
        ' The subtotal is only computed when the discounted medical premium is positive; otherwise
        ' it stays 0 even if riders, fees or maternity are nonzero. Mixing Decimal and Double
        ' terms makes the sum a Double.
        If appPremEx2 > 0 Then
            appTotalPrem = Math.Round(appPremEx2 + appCopayPremEx1 + appPharmPremEx1 + maternityPremium + appHHfee + appDSMfee + appMAMfee + appMILfee + appMBfee + appDBfee + appOdds, 2, MidpointRounding.AwayFromZero)
        End If

        ' set variables for spouse premiums
        Dim spsPremEx2 As Decimal = spsPremEx1
        spsPremEx2 *= discountedRate
        spsPremEx2 = Math.Round(spsPremEx2, 2, MidpointRounding.AwayFromZero)
        Dim spsDrCopay As Decimal = factors("sps")("drCopay")
        spsDrCopay *= spsRiskFactor
        spsDrCopay *= tobaccoRateUpSps
        spsDrCopay *= spsRateUp
        spsDrCopay *= discountedRateCopay
        spsDrCopay = Math.Round(spsDrCopay, 2, MidpointRounding.AwayFromZero)
        Dim spsPharmBnft As Decimal = factors("sps")("rxBenefit")
        spsPharmBnft *= spsRiskFactor
        spsPharmBnft *= tobaccoRateUpSps
        spsPharmBnft *= spsRateUp
        spsPharmBnft *= discountedRateRx
        spsPharmBnft = Math.Round(spsPharmBnft, 2, MidpointRounding.AwayFromZero)

        ' set maternity rate
        Dim maternityPremiumSps As Decimal = 0
        ' Same child-quote test and maternity factor as the applicant, but checks the spouse sex
        ' field.
        If quoteData.childQuote = 0 And quoteData.spsSex = "F" Then
            maternityPremiumSps = maternityFactor
            maternityPremiumSps *= spsRiskFactor
            maternityPremiumSps *= tobaccoRateUpSps
            maternityPremiumSps *= rateGuaranteeFactor
            maternityPremiumSps *= spsRateUp
            maternityPremiumSps *= trendFactor
            maternityPremiumSps = Math.Round(maternityPremiumSps, 2, MidpointRounding.AwayFromZero)
        End If

        'Calculate CO HHC fees
        Dim spsHHfee As Decimal = 0
        spsHHfee += factors("sps")("state_CO_HHC")
        spsHHfee *= trendFactor
        spsHHfee = Math.Round(spsHHfee, 2, MidpointRounding.AwayFromZero)

        'Calculate Mississippi DSM fees
        Dim spsDSMfee As Decimal = 0
        spsDSMfee += factors("sps")("state_MS_DSM")
        spsDSMfee *= trendFactor
        spsDSMfee = Math.Round(spsDSMfee, 2, MidpointRounding.AwayFromZero)

        'Calculate Mississippi MAM fees
        Dim spsMAMfee As Decimal = 0
        spsMAMfee += factors("sps")("state_MS_MAM")
        spsMAMfee *= trendFactor
        spsMAMfee = Math.Round(spsMAMfee, 2, MidpointRounding.AwayFromZero)

        'Calculate Mississippi MIL fees
        Dim spsMILfee As Decimal = 0
        spsMILfee += factors("sps")("state_MS_MIL")
        spsMILfee *= trendFactor
        spsMILfee = Math.Round(spsMILfee, 2, MidpointRounding.AwayFromZero)

        'Calculate Mississippi MB fees
        Dim spsMBfee As Decimal = 0
        spsMBfee += factors("sps")("state_MS_DAN")
        spsMBfee *= trendFactor
        spsMBfee = Math.Round(spsMBfee, 2, MidpointRounding.AwayFromZero)

        'Calculate Mississippi DB fees
        Dim spsDBfee As Decimal = 0
        spsDBfee += factors("sps")("state_MS_CIM")
        spsDBfee *= trendFactor
        spsDBfee = Math.Round(spsDBfee, 2, MidpointRounding.AwayFromZero)

        'Calculate odd fees
        Dim spsOdds As Double = factors("sps")("supplementalAccident")
        spsOdds += factors("sps")("lifeInsurance")
        spsOdds += factors("sps")("lifetimeMaximum")

        ' set variable for total of spouse
        Dim spsTotalPrem As Double = 0
        If spsPremEx2 > 0 Then
            spsTotalPrem = Math.Round(spsPremEx2 + spsDrCopay + spsPharmBnft + maternityPremiumSps + spsHHfee + spsDSMfee + spsMAMfee + spsMILfee + spsMBfee + spsDBfee + spsOdds, 2, MidpointRounding.AwayFromZero)
        End If

        ' set variables for dependent premiums
        Dim depPremEx2 As Decimal = depPremEx1
        depPremEx2 *= discountedRate
        depPremEx2 = Math.Round(depPremEx2, 2, MidpointRounding.AwayFromZero)
        ' Dependent copay and pharmacy bases are multiplied by the count, as the dependent base
        ' premium is.
        Dim depDrCopay As Decimal = factors("dep")("drCopay")
        depDrCopay *= depCount
        depDrCopay *= depRiskFactor
        depDrCopay *= tobaccoRateUpDep
        depDrCopay *= depRateUp
        depDrCopay *= discountedRateCopay
        depDrCopay = Math.Round(depDrCopay, 2, MidpointRounding.AwayFromZero)
        Dim depPharmBnft As Decimal = factors("dep")("rxBenefit")
        depPharmBnft *= depCount
        depPharmBnft *= depRiskFactor
        depPharmBnft *= tobaccoRateUpDep
        depPharmBnft *= depRateUp
        depPharmBnft *= discountedRateRx
        depPharmBnft = Math.Round(depPharmBnft, 2, MidpointRounding.AwayFromZero)

        'Calculate CO HHC fees
        Dim depHHfee As Decimal = 0
        depHHfee += factors("dep")("state_CO_HHC")
        depHHfee *= trendFactor
        ' Dependent fees are trended, then scaled by the count; for example a fee of 3 × trend
        ' 1.05 × 2 dependents gives 6.30.
        depHHfee *= depCount
        depHHfee = Math.Round(depHHfee, 2, MidpointRounding.AwayFromZero)

        'Calculate Mississippi DSM fees
        Dim depDSMfee As Decimal = 0
        depDSMfee += factors("dep")("state_MS_DSM")
        depDSMfee *= trendFactor
        depDSMfee *= depCount
        depDSMfee = Math.Round(depDSMfee, 2, MidpointRounding.AwayFromZero)

        'Calculate Mississippi MAM fees
        Dim depMAMfee As Decimal = 0
        depMAMfee += factors("dep")("state_MS_MAM")
        depMAMfee *= trendFactor
        depMAMfee *= depCount
        depMAMfee = Math.Round(depMAMfee, 2, MidpointRounding.AwayFromZero)

        'Calculate Mississippi MIL fees
        Dim depMILfee As Decimal = 0
        depMILfee += factors("dep")("state_MS_MIL")
        depMILfee *= trendFactor
        depMILfee *= depCount
        depMILfee = Math.Round(depMILfee, 2, MidpointRounding.AwayFromZero)

        'Calculate Mississippi MB fees
        Dim depMBfee As Decimal = 0
        depMBfee += factors("dep")("state_MS_DAN")
        depMBfee *= trendFactor
        depMBfee *= depCount
        depMBfee = Math.Round(depMBfee, 2, MidpointRounding.AwayFromZero)

        'Calculate Mississippi DB fees
        Dim depDBfee As Decimal = 0
        depDBfee += factors("dep")("state_MS_CIM")
        depDBfee *= trendFactor
        depDBfee *= depCount
        depDBfee = Math.Round(depDBfee, 2, MidpointRounding.AwayFromZero)

        'Calculate odd fees
        Dim depOdds As Double = factors("dep")("supplementalAccident")
        depOdds += factors("dep")("lifeInsurance")
        depOdds += factors("dep")("lifetimeMaximum")
        depOdds *= quoteData.depCnt
        depOdds = Math.Round(depOdds, 2, MidpointRounding.AwayFromZero)

        ' set variable for total of dependents
        Dim depTotalPrem As Double = 0
        ' The dependent subtotal has no maternity term.
        If depPremEx2 > 0 Then
            depTotalPrem = Math.Round(depPremEx2 + depDrCopay + depPharmBnft + depHHfee + depDSMfee + depMAMfee + depMILfee + depMBfee + depDBfee + depOdds, 2, MidpointRounding.AwayFromZero)
        End If

        ' Dependent riders per dependent, for the breakout and the totals below.
        Dim depLifeInsurance As Object = Math.Round((factors("dep")("lifeInsurance") * quoteData.depCnt), 2, MidpointRounding.AwayFromZero)
        Dim depLifetimeMaximum As Object = Math.Round((factors("dep")("lifetimeMaximum") * quoteData.depCnt), 2, MidpointRounding.AwayFromZero)
        Dim depSupplementalAccident As Object = Math.Round((factors("dep")("supplementalAccident") * quoteData.depCnt), 2, MidpointRounding.AwayFromZero)

        ' With any other mode the app, sps and dep tables stay empty, while fees and total are
        ' still filled below.
        If breakOutMode = BreakOuts.Include Then
            'break out the main premium choices
            retval("app").Add("basePremium", appPremEx2 + appCopayPremEx1 + appPharmPremEx1)
            retval("app").Add("maternity", maternityPremium)
            ' Applicant and spouse riders are reported as read from the factor table, unscaled.
            retval("app").Add("lifeInsurance", factors("app")("lifeInsurance"))
            retval("app").Add("lifetimeMaximum", factors("app")("lifetimeMaximum"))
            retval("app").Add("supplementalAccident", factors("app")("supplementalAccident"))
            retval("app").Add("subTotalPremium", appTotalPrem)

            retval("sps").Add("basePremium", spsPremEx2 + spsDrCopay + spsPharmBnft)
            retval("sps").Add("maternity", maternityPremiumSps)
            retval("sps").Add("lifeInsurance", factors("sps")("lifeInsurance"))
            retval("sps").Add("lifetimeMaximum", factors("sps")("lifetimeMaximum"))
            retval("sps").Add("supplementalAccident", factors("sps")("supplementalAccident"))
            retval("sps").Add("subTotalPremium", spsTotalPrem)

            retval("dep").Add("basePremium", depPremEx2 + depDrCopay + depPharmBnft)
            retval("dep").Add("lifeInsurance", depLifeInsurance)
            retval("dep").Add("lifetimeMaximum", depLifetimeMaximum)
            retval("dep").Add("supplementalAccident", depSupplementalAccident)
            retval("dep").Add("subTotalPremium", depTotalPrem)
        End If

        ' The empty fees table is replaced by the factors' fees entry, whose association and
        ' application amounts the totals below read.
        retval("fees") = factors("fees")

        ' set total by lifeinsurance added together for all members
        retval("total").Add("basePremium", appPremEx2 + spsPremEx2 + depPremEx2 + appCopayPremEx1 + spsDrCopay + depDrCopay + appPharmPremEx1 + spsPharmBnft + depPharmBnft)
        retval("total").Add("maternity", maternityPremium + maternityPremiumSps)
        ' Applicant and spouse riders count once each, while the dependent riders use the
        ' count-scaled values.
        retval("total").Add("lifeInsurance", factors("app")("lifeInsurance") + factors("sps")("lifeInsurance") + depLifeInsurance)
        retval("total").Add("lifetimeMaximum", factors("app")("lifetimeMaximum") + factors("sps")("lifetimeMaximum") + depLifetimeMaximum)
        retval("total").Add("supplementalAccident", factors("app")("supplementalAccident") + factors("sps")("supplementalAccident") + depSupplementalAccident)

        ' A group whose medical premium was not positive contributes a subtotal of 0.
        retval("total").Add("subTotalPremium", (appTotalPrem + spsTotalPrem + depTotalPrem))

        ' totalPremium adds the association fee, and 1stMonthPremium also adds the application
        ' fee. For example, a subtotal of 317.63 with association 10 and application 25 gives
        ' 327.63 and 352.63.
        retval("total").Add("totalPremium", (appTotalPrem + spsTotalPrem + depTotalPrem) + retval("fees")("association"))
        retval("total").Add("1stMonthPremium", (appTotalPrem + spsTotalPrem + depTotalPrem) + retval("fees")("association") + retval("fees")("application"))

        Return retval

    End Function

End Class
