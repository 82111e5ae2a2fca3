''' <summary>
''' Database, Plans and Parameters on the shipped Rates and Quotes databases (built into the test
''' output folder by Databases.targets), through the Jet stand-in.
''' </summary>
Public Class DatabaseTests

    ''' <summary>
    ''' Puts the shipped databases where the program opens them and returns that folder.
    ''' </summary>
    Private Shared Function SavedQuotesPath() As String
        ' The base registry values are written before the Registry object is made, so the folder
        ' it reports comes from the test's own settings.
        RegistryTests.WriteBaseValues()
        Dim folder As String = New WelneTra.Registry().SavedQuotesPath
        Directory.CreateDirectory(folder)
        For Each name As String In {WelneTra.Database.DATABASE_FILE_RATES, WelneTra.Database.DATABASE_FILE_QUOTES}
            ' The folder is joined to the file name with no separator, so it must already end in
            ' one. Overwriting replaces any copy an earlier test changed, so each test starts from
            ' the shipped files.
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name), folder & name, True)
        Next
        Return folder
    End Function

    ''' <summary>
    ''' Joins each Parameter as DisplayMember=ValueMember in list order, so one string comparison
    ''' checks both the entries and their order. An empty list gives an empty string.
    ''' </summary>
    Private Shared Function Pairs(list As ArrayList) As String
        Dim text As New List(Of String)
        For Each item As WelneTra.Parameter In list
            text.Add(item.DisplayMember & "=" & item.ValueMember)
        Next
        Return String.Join(", ", text)
    End Function

    <Fact>
    Public Sub QuotesDatabaseIsAtTheLastVersionAndAMissingFileFailsAtOpen()
        Dim quotes As New WelneTra.Database(SavedQuotesPath(), WelneTra.Database.ConnectionType.Quotes)
        Assert.Equal("4.1.3", quotes.GetVersion())
        quotes.Dispose()

        ' The temporary path ends in a separator, so this names a subfolder that does not exist.
        ' The constructor itself must fail, with a message that begins "Failed to open".
        Dim missing As Exception = Assert.ThrowsAny(Of Exception)(Function() New WelneTra.Database(Path.GetTempPath() & "no-such-folder/", WelneTra.Database.ConnectionType.Quotes))
        Assert.StartsWith("Failed to open", missing.Message)
    End Sub

    <Fact>
    Public Sub PlanOptionsAreTheActiveOnesOfTheStateInCodeOrder()
        Dim rates As New WelneTra.Database(SavedQuotesPath(), WelneTra.Database.ConnectionType.Rates)
        ' Pairs keeps the returned order, so 80 before 70 is part of what is asserted.
        Assert.Equal("80%=80, 70%=70", Pairs(WelneTra.Plans.GetCoinsuranceOptions(rates, WelneTra.IMO.AHU, "CO", 1)))
        Assert.Equal("$1,000=D1, $2,500=D2, $5,000=D3", Pairs(WelneTra.Plans.GetDeductibleOptions(rates, WelneTra.IMO.AHU, "CO", 1)))
        Assert.Equal("$2,500 / 100%=D2-100, $5,000 / 80%=D3-80", Pairs(WelneTra.Plans.GetDeductibleAndCoinsuranceOptions(rates, WelneTra.IMO.AHU, "CO", 7, "-"c)))
        ' Plan 3 is offered in TX only.
        Assert.Empty(WelneTra.Plans.GetCoinsuranceOptions(rates, WelneTra.IMO.AHU, "CO", 3))
        ' This call differs from the empty one above only in its state, so the state alone decides
        ' whether plan 3 has options.
        Assert.Equal("80%=80, 70%=70", Pairs(WelneTra.Plans.GetCoinsuranceOptions(rates, WelneTra.IMO.AHU, "TX", 3)))
        rates.Dispose()
    End Sub

    <Fact>
    Public Sub DefaultsPreferTheStateRowToTheXXRow()
        Dim rates As New WelneTra.Database(SavedQuotesPath(), WelneTra.Database.ConnectionType.Rates)
        ' The first two calls differ only in state, and the third differs from the second only in
        ' spouse sex, so each changed argument is shown to change the default plan.
        Assert.Equal(3, WelneTra.Plans.GetDefaultPlanId(rates, WelneTra.IMO.AHU, "TX", "-", 0))
        Assert.Equal(1, WelneTra.Plans.GetDefaultPlanId(rates, WelneTra.IMO.AHU, "CO", "-", 0))
        Assert.Equal(7, WelneTra.Plans.GetDefaultPlanId(rates, WelneTra.IMO.AHU, "CO", "F", 0))
        Assert.Equal(0, WelneTra.Plans.GetDefaultPlanId(rates, WelneTra.IMO.Leads, "CO", "-", 0))
        Assert.Equal("70", WelneTra.Plans.GetDefaultCoinsurance(rates, WelneTra.IMO.AHU, "TX", "-", 0, 3))
        Assert.Equal("80", WelneTra.Plans.GetDefaultCoinsurance(rates, WelneTra.IMO.AHU, "TX", "-", 0, 1))
        Assert.Equal("D3", WelneTra.Plans.GetDefaultDeductible(rates, WelneTra.IMO.AHU, "TX", "-", 0, 3))
        ' A NULL coinsurance comes back empty; no row at all comes back as Nothing.
        Assert.Equal("", WelneTra.Plans.GetDefaultCoinsurance(rates, WelneTra.IMO.AHU, "CO", "M", 0, 7))
        Assert.Equal("D3", WelneTra.Plans.GetDefaultDeductible(rates, WelneTra.IMO.AHU, "CO", "-", 2, 7))
        Assert.Null(WelneTra.Plans.GetDefaultCoinsurance(rates, WelneTra.IMO.AHU, "TX", "-", 0, 7))
        rates.Dispose()
    End Sub

    <Fact>
    Public Sub BrochureAndOutOfPocketLimitsFollowStateAndPlan()
        Dim rates As New WelneTra.Database(SavedQuotesPath(), WelneTra.Database.ConnectionType.Rates)
        Dim pdf As WelneTra.Parameter = WelneTra.Plans.GetPlanPdfInfo(rates, "TX", 3)
        Assert.Equal("1=PPOBrochure.pdf", pdf.DisplayMember & "=" & pdf.ValueMember)
        Assert.Equal("HSABrochure.pdf", WelneTra.Plans.GetPlanPdfInfo(rates, "CO", 7).ValueMember)
        ' An unknown state throws here. GetOopMax, by contrast, returns an empty table for the
        ' same state.
        Assert.Throws(Of Exception)(Function() WelneTra.Plans.GetPlanPdfInfo(rates, "GA", 1))

        ' The result is nested by plan, then coinsurance, then deductible, which is the same three
        ' levels as the plans table given to CalculateQuotes. The values are formatted dollar
        ' strings.
        Dim oopMax As Hashtable = WelneTra.Plans.GetOopMax(rates, WelneTra.IMO.AHU, "TX")
        Assert.Equal("$8,000", oopMax("3")("70")("D3"))
        Assert.Equal("$2,500", oopMax("7")("100")("D2"))
        ' A coinsurance the plan lacks has no key at all, not an empty inner table.
        Assert.False(CType(oopMax("1"), Hashtable).ContainsKey("100"))
        Assert.Empty(WelneTra.Plans.GetOopMax(rates, WelneTra.IMO.AHU, "GA"))
        rates.Dispose()
    End Sub

    <Fact>
    Public Sub ParametersReadCodesPlansAndTheTrendDates()
        ' This is called only to write the registry values and place the databases, because
        ' Parameters is made with no path. The folder it returns is not used.
        SavedQuotesPath()
        Dim parameters As New WelneTra.Parameters()
        Assert.Equal("80%", parameters.pdfLookUp("coinsurance")("80"))
        Assert.Equal("$5,000", parameters.reverseLookUp("deductible")("D3"))
        Assert.Equal(2500, parameters.valueLookUp("deductible")("D2"))
        ' The sorting value is stored as a Byte, and a boxed Integer 3 would not equal it, so
        ' CByte is needed.
        Assert.Equal(CByte(3), parameters.sortingLookUp("planId")("7"))
        Assert.Equal("S", parameters.reverseLookUp("ppoNetwork")("SUMMIT"))
        Assert.Equal("1", parameters.reverseLookUp("planTypeId")("7"))
        Assert.Equal(WelneTra.PlanCategory.HSA, parameters.GetPlanCategory(7))
        Assert.Equal(WelneTra.PlanCategory.PPO, parameters.GetPlanCategory(3))
        Assert.Equal(8, parameters.effectiveDate.Count)

        ' The administrative list runs over every month rates_trend holds.
        Dim dates As ArrayList = parameters.GetEffectiveDates(True)
        ' There are two dates a month, the 1st and the 15th, from 2020 through 2040, which is 21
        ' years. That gives 2 × 21 × 12 = 504 entries.
        Assert.Equal(2 * 21 * 12, dates.Count)
        Assert.Equal("01/01/2020", CType(dates(0), WelneTra.Parameter).ValueMember)
        Assert.Equal("12/15/2040", CType(dates(dates.Count - 1), WelneTra.Parameter).ValueMember)
    End Sub
End Class
