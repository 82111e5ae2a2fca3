' Works out a coinsurance factor and a doctor copay code for a quote. The coinsurance lookup first
' picks a cache date key and a state key. It then walks the nested coinsurance cache by date, plan
' category, applicant tier, state, coinsurance option and deductible text. The copay helper passes
' the caller's choice through only for some plan ids.
Imports WelneTra.Database
Imports WelneTra.Parameters
Imports WelneTra.Quote

Partial Public Class Rates

    Private Function GetCoinsuranceFactor(ByVal quote As Quote) As Decimal
        ' The applicant count comes from the spouse, dependant count and child-only flag, and
        ' GetFamilyType turns it into the tier key used for categories other than PPO1 and PPO2.
        Dim familySize As Integer = GetApplicantCount(quote.spsSex, quote.depCnt, quote.childQuote = 1)
        ' The deductible is turned into text through the "deductible" value table, because that
        ' text is the innermost cache key.
        Dim deductible As String = parameters.valueLookUp.Item("deductible").Item(quote.deductible).ToString
        Dim coinsurance As Decimal
        Dim keys As New ArrayList
        Dim qDate As String = quote.effectiveDate
        Dim dt As DateTime = quote.effectiveDate
        Dim applicantTier As String = GetFamilyType(familySize)
        Dim category As PlanCategory = parameters.GetPlanCategory(quote.planId)
        Dim defaultState As String = "XX"
        For Each dk As String In cache("coinsurance").Keys
            keys.Add(dk)
        Next
        ' The keys are sorted as strings, then reversed, so they are tried in descending order.
        ' The first key whose date is on or before the effective date and has an entry for the
        ' quote's state, or else for "XX", wins.
        keys.Sort()
        keys.Reverse()
        Dim date1 As String
        For Each date1 In keys
            If Convert.ToDateTime(date1) <= dt Then
                If Not state("coinsurance").Item(date1).Item(category.ToString) Is Nothing Then
                    If Not state("coinsurance").Item(date1).Item(category.ToString).Item(quote.state) Is Nothing Then
                        qDate = date1
                        defaultState = quote.state
                        Exit For
                    ElseIf Not state("coinsurance").Item(date1).Item(category.ToString).Item("XX") Is Nothing Then
                        qDate = date1
                        defaultState = "XX"
                        Exit For
                    End If
                End If
            End If
        Next
        ' If no date matched, qDate stays the quote's effective date, which is no cache key, so
        ' any plan but PPO2 has no factor.
        ' PPO2 always gets factor 1. PPO1 always reads tier "I", whatever the family size.
        If category = PlanCategory.PPO2 Then
            coinsurance = 1
        ElseIf cache("coinsurance").Item(qDate) Is Nothing Then
            Throw New Exception(String.Format("Unable to find coinsurance factor for effective date ({0})", quote.effectiveDate))
        ElseIf category = PlanCategory.PPO1 Then
            coinsurance = cache("coinsurance").Item(qDate).Item(category.ToString).Item("I").Item(defaultState).Item(quote.coinsurance).Item(deductible)
        Else
            coinsurance = cache("coinsurance").Item(qDate).Item(category.ToString).Item(applicantTier).Item(defaultState).Item(quote.coinsurance).Item(deductible)
        End If
        Return coinsurance
    End Function

    Private Function GetDrCopay(ByVal planId As Integer, ByVal selectedDrCopay As String) As String
        ' Any other plan id, or an empty selection, keeps the default "4"; for example, planId 3
        ' with "2" returns "4".
        Dim drCopay As String = "4"

        If planId = 1 Or planId = 2 Or planId = 4 Or planId = 5 Then
            If Not selectedDrCopay = "" Then
                drCopay = selectedDrCopay
            End If
        End If
        Return drCopay
    End Function

End Class
