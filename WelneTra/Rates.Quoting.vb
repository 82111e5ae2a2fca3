' Prices insurance quotes for the Rates class. A single quote is first checked against its zip and
' effective date, then its factors are gathered and turned into premiums, with an optional
' breakdown. The batch method walks a nested plan, coinsurance and deductible table, rewriting one
' shared quote object for each combination and keeping only the total premium. Association fees
' come from an in-memory cache keyed by date, IMO, family type and state. Base rates are read for
' each insured from the rates_base table through the database connection, which Dispose releases
' only in database mode.
Imports System.Data.OleDb

Partial Public Class Rates
    
    ''' <summary>
    ''' Being ReadOnly, this can only be assigned where it is declared or in a constructor, so the
    ''' Dispose decision is fixed for the object's life.
    ''' </summary>
    Private ReadOnly mode As ApplicationMode

#Region "Public Methods"

    Public Function CalculateQuote(ByVal quote As Quote, Optional ByVal breakOuts As BreakOuts = Rates.BreakOuts.Include) As Hashtable

        Dim factors As Hashtable

        ' The zip check runs before any factor lookup, so an unquotable zip fails fast with the
        ' zip shown in the message.
        If Not VerifyZip(quote.zip, quote.effectiveDate) Then
            Throw New Exception(String.Format("Unable to quote requested zip ({0})", quote.zip))
        End If

        Try
            factors = GetFactors(quote)
        Catch Exc As Exception
            ' Only the message is carried over, so the original exception type and stack trace are
            ' lost to callers.
            Throw New Exception(Exc.Message)
        End Try

        Return GetPremiums(quote, factors, breakOuts)

    End Function

    Public Function CalculateQuotes(ByVal plans As Hashtable, ByVal quote As Quote) As Hashtable

        Dim premiums As New Hashtable
        Dim planId As String
        Dim coinsurance As String
        Dim deductible As String

        ' Plans is read as planId to coinsurance to deductible nested tables, and the result
        ' mirrors that shape with a total premium at each leaf.
        For Each planId In plans.Keys
            ' The same quote object is changed in place, so after the loop it holds the last
            ' combination's plan, coinsurance and deductible.
            quote.Item("planId") = planId
            premiums.Add(planId, New Hashtable)
            For Each coinsurance In plans(planId).Keys
                quote.Item("coinsurance") = coinsurance
                premiums(planId).Add(coinsurance, New Hashtable)
                For Each deductible In plans(planId).Item(coinsurance).Keys
                    quote.Item("deductible") = deductible
                    ' Exclude skips the breakdown, and only the "total" entry's "totalPremium" is
                    ' kept for each deductible.
                    premiums(planId).Item(coinsurance).Add(deductible, CalculateQuote(quote, Rates.BreakOuts.Exclude)("total").item("totalPremium"))
                Next
            Next
        Next

        Return premiums

    End Function

    Public Sub Dispose()

        If Me.mode = ApplicationMode.Database Then
            Me.database.Dispose()
        End If

    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Returns the number of applicants on the quote
    ''' </summary>
    ''' <returns>An integer representing the number of applicants on the quote</returns>
    Private Function GetApplicantCount(ByVal spsSex As String, ByVal depCnt As Integer, ByVal childQuote As Boolean) As Integer
        Dim applicantCount As Integer

        ' For example, two dependants with a spouse of sex "F" on a non-child quote give 1 + 2 + 1
        ' = 4, while the same child quote gives 3.
        applicantCount = 1 + depCnt

        'If NOT a child only quote (with or without dependants) or employee only quote, add spouse
        If Not childQuote And Not spsSex = "-" Then applicantCount += 1

        Return applicantCount

    End Function

    Private Function GetAssociationFee(ByVal quote As Quote) As Double

        Dim appCount As Integer
        Dim dates As ArrayList = New ArrayList
        Dim fromDate As String
        Dim searchDate As Date
        Dim familyType As String

        ' A childQuote value of 1 is the only one treated as a child-only quote.
        appCount = GetApplicantCount(quote.spsSex, quote.depCnt, quote.childQuote = 1)

        fromDate = quote.effectiveDate
        searchDate = quote.effectiveDate
        familyType = GetFamilyType(appCount)

        ' If no cached date qualifies, fromDate stays the effective date text and the check below
        ' looks that key up directly.
        Dim stateKey As String = "XX"
        Dim fromKey As String

        For Each fromKey In cache("association_fee").Keys
            dates.Add(fromKey)
        Next

        ' Sorting and then reversing the key strings gives descending text order, so the loop
        ' takes the first key on or before the effective date.
        dates.Sort()
        dates.Reverse()

        Dim tempDate As String

        For Each tempDate In dates
            If Convert.ToDateTime(tempDate) <= searchDate Then
                If cache("association_fee").Item(tempDate) IsNot Nothing Then
                    If cache("association_fee").Item(tempDate).Item(Me.IMO.ToString) IsNot Nothing Then
                        If cache("association_fee").Item(tempDate).Item(Me.IMO.ToString).item(familyType) IsNot Nothing Then
                            ' A state-specific fee wins over the "XX" fallback for the same date;
                            ' a date with neither is skipped for an earlier one.
                            If cache("association_fee").Item(tempDate).Item(Me.IMO.ToString).item(familyType).item(quote.state) IsNot Nothing Then
                                fromDate = tempDate
                                stateKey = quote.state
                                Exit For
                            Else
                                If cache("association_fee").Item(tempDate).Item(Me.IMO.ToString).item(familyType).item("XX") IsNot Nothing Then
                                    fromDate = tempDate
                                    stateKey = "XX"
                                    Exit For
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next

        ' The chosen date must hold entries for both the IMO and the family type, otherwise the
        ' quote fails.
        If cache("association_fee").Item(fromDate) Is Nothing OrElse cache("association_fee").Item(fromDate).Item(Me.IMO.ToString) Is Nothing OrElse cache("association_fee").Item(fromDate).Item(Me.IMO.ToString).Item(familyType) Is Nothing Then
            Throw New Exception(String.Format("Unable to find association fee for effective date ({0})", quote.effectiveDate))
        End If

        Return cache("association_fee").Item(fromDate).Item(Me.IMO.ToString).Item(familyType).item(stateKey)

    End Function

    ''' <summary>
    ''' Returns base rates based on the given parameters
    ''' </summary>
    ''' <returns>Hashtable containing base rates</returns>
    ''' <remarks>
    ''' State and deductible are only applicable to medical plans
    ''' </remarks>
    Private Function GetBaseRates(ByVal planCategory As PlanCategory, ByVal familyType As String, ByVal state As String, ByVal deductible As String, ByVal appAge As Integer, ByVal appSex As String, ByVal spsAge As Integer, ByVal spsSex As String, ByVal depAge As Integer, ByVal depSex As String) As Hashtable

        Dim baseRates As Hashtable = New Hashtable
        Dim adoCmd As OleDbCommand
        Dim adoReader As OleDbDataReader

        ' Dental always prices as family type "A", and vision turns "F" into "I".
        If planCategory = PlanCategory.Dental Then
            familyType = "A"
        ElseIf planCategory = PlanCategory.Vision And familyType = "F" Then
            familyType = "I"
        End If


        state = GetTableState("base", planCategory, state)


        Dim selectFromWhere As String = ""
        ' Three selects joined by UNION ALL return one row per insured, each tagged app, sps or
        ' dep; OleDb binds "?" by position, so the parameter order below must match.
        selectFromWhere += "SELECT 'app' As insured, premium FROM rates_base WHERE planCategory = ? AND familyType = ? AND age = ? AND sex = ? AND state = ? AND deductible = ?"
        selectFromWhere += " UNION ALL "
        selectFromWhere += "SELECT 'sps' As insured, premium FROM rates_base WHERE planCategory = ? AND familyType = ? AND age = ? AND sex = ? AND state = ? AND deductible = ?"
        selectFromWhere += " UNION ALL "
        selectFromWhere += "SELECT 'dep' As insured, premium FROM rates_base WHERE planCategory = ? AND familyType = ? AND age = ? AND sex = ? AND state = ? AND deductible = ?"

        adoCmd = New OleDbCommand(selectFromWhere, Me.database.connection)

        Dim insuredAges() As Integer = {appAge, spsAge, depAge}
        Dim insuredSexes() As String = {appSex, spsSex, depSex}

        ' Six values are added for each insured in placeholder order, 18 in all, with Nothing
        ' strings sent as empty text.
        For insuredIndex As Integer = 0 To 2
            adoCmd.Parameters.AddWithValue("?", planCategory.ToString)
            adoCmd.Parameters.AddWithValue("?", If(familyType, ""))
            adoCmd.Parameters.AddWithValue("?", insuredAges(insuredIndex))
            adoCmd.Parameters.AddWithValue("?", If(insuredSexes(insuredIndex), ""))
            adoCmd.Parameters.AddWithValue("?", If(state, ""))
            adoCmd.Parameters.AddWithValue("?", If(deductible, ""))
        Next

        adoReader = adoCmd.ExecuteReader()

        If adoReader.HasRows Then
            Do While adoReader.Read
                ' Rates are keyed by insured tag, so two rows with the same tag would make Add
                ' throw, and an insured with no match gets no key.
                baseRates.Add(adoReader.GetString(0), adoReader.GetDecimal(1))
            Loop
        Else
            adoReader.Close()
            ' The reader is closed before throwing, so the shared connection is not left with an
            ' open reader.
            Throw New Exception("Unknown error occurred trying to read state factors")
        End If

        adoReader.Close()

        Return baseRates

    End Function

#End Region

End Class
