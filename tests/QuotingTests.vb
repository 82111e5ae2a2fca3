Imports System.Configuration
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Quoting in the main window as a user does it: each change goes through the controls' own
''' events, and the premiums the Single Plan table and the All Plans matrix show are checked
''' against values worked out by hand from the seeded rates (Rates.sql). Texas dates before 2030
''' use the state row of 2020 (factor 1.0); the area factor is 1.0 for SUMMIT and 1.1 for PRAIRIE.
''' </summary>
Public Class QuotingTests

    ''' <summary>The Single Plan row whose first cell is label, as its cells' texts.</summary>
    Private Shared Function Row(main As WelneTra.Main, label As String) As String()
        ' Checks quoting in the main window by setting control properties and raising control
        ' events, then reading the prices the window shows. Each test clears the registry and runs
        ' on the UI thread through MainWindow.Run, so change events reprice before the next line
        ' runs. Row and Total read the Single Plan table by its first-cell label, while Premium
        ' and Selection read the All Plans matrix by cell tag and check box. Raise calls a
        ' control's protected On… method through reflection, for toolbar clicks, key presses,
        ' hovers and mouse presses that have no public trigger. One test also swaps the
        ' configuration that Mono has cached, and puts it back once the window has opened.
        Dim found As XPTable.Models.Row = main.TableModel_Quote.Rows.First(Function(r) r.Cells.Count > 0 AndAlso r.Cells(0).Text = label)
        ' Returns every cell's text, so a caller reads a column by index: 1 to 3 for the people
        ' and 4 for the row's total.
        Return Enumerable.Range(0, found.Cells.Count).Select(Function(i) found.Cells(i).Text).ToArray()
    End Function

    Private Shared Function Total(main As WelneTra.Main) As String
        ' Index 4 is the total column of the Total Monthly Premium row. Row throws if that row is
        ' missing, as on a quote with no premiums.
        Return Row(main, "Total Monthly Premium")(4)
    End Function

    ''' <summary>The All Plans cell tagged "plan-coinsurance-deductible", or Nothing.</summary>
    Private Shared Function Premium(main As WelneTra.Main, tag As String) As XPTable.Models.Cell
        ' Every cell is checked by tag, so the premium is found whatever column it sits in; the
        ' first match wins.
        For Each matrixRow As XPTable.Models.Row In main.TableModel_Matrix.Rows
            For i As Integer = 0 To matrixRow.Cells.Count - 1
                If CStr(matrixRow.Cells(i).Tag) = tag Then Return matrixRow.Cells(i)
            Next
        Next
        Return Nothing
    End Function

    ''' <summary>The matrix rows' selection boxes, "x" checked and "o" not.</summary>
    Private Shared Function Selection(main As WelneTra.Main) As String
        ' One letter per matrix row: with four rows and only the third checked, the result is
        ' "ooxo".
        Return String.Concat(main.TableModel_Matrix.Rows.Select(Function(r) If(r.Cells(0).Checked, "x", "o")))
    End Function

    Private Shared Sub Raise(control As Control, handler As String, e As EventArgs)
        ' GetMethod looks for a non-public instance method with one parameter of exactly e's
        ' runtime type, such as OnKeyPress(KeyPressEventArgs). The control then raises its event
        ' as user input would. When no such method exists, GetMethod returns Nothing and Invoke
        ' throws.
        control.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(control, {e})
    End Sub

    <Fact>
    Public Sub NewClearsTheQuoteAndAsksFirstWhenItHasChanges()
        MainWindow.ResetRegistry()
        MainWindow.SetValue("PromptToSaveQuote", "1")
        MainWindow.Run(Sub()
                           Dim asked As New List(Of String)
                           Dim main As WelneTra.Main = MainWindow.Open()
                           ' Answered in order: Cancel to the first prompt, which keeps the quote,
                           ' and No to the second, which clears it without saving, as the asserts
                           ' below show.
                           MainWindow.AnswerMessages(asked, DialogResult.Cancel, DialogResult.No)
                           ' A quote with nothing entered clears without asking.
                           main.MenuItem_File_New.PerformClick()
                           Assert.Empty(asked)
                           main.TextBox_Zip.Text = "75001"
                           main.TextBox_BQ_AppAge.Text = "40"
                           main.MenuItem_File_New.PerformClick()
                           Assert.Equal({"Do you want to save the current quote?"}, asked)
                           ' After Cancel the quote and its 197.20 total are untouched.
                           Assert.Equal("197.20", Total(main))

                           ' The toolbar's New button goes through the same prompt, now answered
                           ' No.
                           Raise(main.ToolBar, "OnButtonClick", New ToolBarButtonClickEventArgs(main.ToolBarButton_New))
                           Assert.Equal(2, asked.Count)
                           Assert.Equal("", main.TextBox_Zip.Text)
                           ' The quote is reset as well as the text box: zip 0, nothing changed,
                           ' no rows and the new-quote title.
                           Assert.Equal(0, main.quote.zip)
                           Assert.False(main.quote.IsDirty)
                           Assert.Equal(0, main.TableModel_Quote.Rows.Count)
                           Assert.Equal("WelneTra - Zensanix Life and Health - New Quote", main.Text)
                       End Sub)
    End Sub

    <Fact>
    Public Sub ASingleTexasQuoteIsRepricedOnEveryChange()
        MainWindow.ResetRegistry()
        MainWindow.Run(Sub()
                           Dim main As WelneTra.Main = MainWindow.Open()
                           main.TextBox_Zip.Text = "75001"
                           Assert.Equal("TX - Texas", main.Label_State_Description.Text)
                           ' AHU's single default in Texas: PPO Saver 70% / $5,000 on the network of the first area.
                           Assert.Equal({"3", "70", "D3", "PRAIRIE", "SBA"}, {CStr(main.ComboBox_PD_Plan.SelectedValue), CStr(main.ComboBox_PD_MM_Coinsurance.SelectedValue), CStr(main.ComboBox_PD_MM_Deductible.SelectedValue), CStr(main.ComboBox_PD_PPO.SelectedValue), CStr(main.ComboBox_PD_Association.SelectedValue)})
                           ' No rows are shown until an age is entered.
                           Assert.Equal(0, main.TableModel_Quote.Rows.Count)

                           ' Man of 40: (100 + 80) x round(1.1 area x 1.05 for 24 months x 0.9 coinsurance, 3) = 180 x 1.04.
                           main.TextBox_BQ_AppAge.Text = "40"
                           ' Cells are label, primary, spouse, dependents and total; a single
                           ' applicant fills only the primary and total.
                           Assert.Equal({"Base Premium", "187.20", "0.00", "0.00", "187.20"}, Row(main, "Base Premium"))
                           ' The total is the base premium plus the 10.00 association fee: 187.20
                           ' + 10.00 = 197.20.
                           Assert.Equal("197.20", Total(main))
                           Assert.Equal("$222.20", Row(main, "1st Month's Total Remittance")(4))
                           ' Every plan in the matrix: PPO Copay 80% / $1,000 is 220 x 1.1 + copay 10 x 1.1 + pharmacy 20 + 10 association.
                           ' HSA Saver, which the rates price for one life at 0, is not offered to a single applicant.
                           Assert.Equal({"1", "3"}, CType(main.ComboBox_PD_Plan.DataSource, ArrayList).Cast(Of WelneTra.Parameter).Select(Function(p) p.ValueMember))
                           ' Four matrix rows, while the plan list offers only plans 1 and 3.
                           Assert.Equal(4, main.TableModel_Matrix.Rows.Count)
                           Assert.Equal("283.00", Premium(main, "1-80-D1").Text)
                           Assert.Equal("230.00", Premium(main, "3-80-D2").Text)
                           Assert.Equal("197.20", Premium(main, "3-70-D3").Text)

                           main.ComboBox_BQ_AppSex.SelectedValue = "F"
                           Assert.Equal("197.60", Row(main, "Base Premium")(1))
                           main.ComboBox_BQ_AppTob.SelectedValue = "Y"
                           ' Tobacco multiplies the woman's 197.60 by 1.2, giving 237.12.
                           Assert.Equal("237.12", Row(main, "Base Premium")(1))
                           ' 190 x 1.15 standard x 1.2 tobacco x 1.25 rate-up x 1.04.
                           main.TextBox_BQ_AppRateUp.Text = "25"
                           main.ComboBox_BQ_AppType.SelectedValue = "S"
                           Assert.Equal("340.86", Row(main, "Base Premium")(1))
                           ' The rate-up row shows the percentage as text, here "25%".
                           Assert.Equal("25%", Row(main, "Rate Up %")(1))

                           main.ComboBox_PD_LifetimeMaximum.SelectedValue = "5"
                           main.ComboBox_OB_LifeInsurance.SelectedValue = "P"
                           main.ComboBox_OB_SupplementalAccident.SelectedValue = "1"
                           main.ComboBox_OB_Maternity.SelectedValue = "Y"
                           Assert.Equal("3.00", Row(main, "Lifetime Maximum: $5,000,000")(4))
                           Assert.Equal("10.00", Row(main, "Life Insurance: Primary")(4))
                           Assert.Equal("8.00", Row(main, "Supplemental Accident: $500")(4))
                           ' 267 x 1.15 x 1.2 x 1.05 x 1.25.
                           Assert.Equal("483.60", Row(main, "Maternity")(1))
                           ' The sum of the rows: 340.86 base + 483.60 maternity + 3.00 + 10.00 +
                           ' 8.00 riders + 10.00 association = 855.46.
                           Assert.Equal("855.46", Total(main))

                           ' 80% / $2,500 on SUMMIT: every factor 1.0, so 210 x 1.725 and maternity at 12 months.
                           main.ComboBox_PD_PPO.SelectedValue = "SUMMIT"
                           main.ComboBox_PD_MM_Coinsurance.SelectedValue = "80"
                           main.ComboBox_PD_MM_Deductible.SelectedValue = "D2"
                           Assert.Equal("362.25", Row(main, "Base Premium")(1))
                           Assert.Equal("460.58", Row(main, "Maternity")(1))
                           ' 362.25 + 460.58 + 3.00 + 10.00 + 8.00 + 10.00 = 853.83, and the
                           ' matrix cell for the chosen plan shows the same amount.
                           Assert.Equal("853.83", Total(main))
                           Assert.Equal("853.83", Premium(main, "3-80-D2").Text)
                       End Sub)
    End Sub

    <Fact>
    Public Sub AColoradoFamilyTakesTheHsaPickerTheRateUpPanelAndTheChildTab()
        MainWindow.ResetRegistry()
        MainWindow.Run(Sub()
                           Dim main As WelneTra.Main = MainWindow.Open()
                           main.TextBox_Zip.Text = "80202"
                           main.TextBox_BQ_AppAge.Text = "40"
                           main.TextBox_BQ_SpsAge.Text = "38"
                           ' Entering a spouse age defaults the spouse's sex to F.
                           Assert.Equal("F", main.ComboBox_BQ_SpsSex.SelectedValue)
                           ' The dependents' rate-up button stays disabled until a dependent count
                           ' is entered.
                           Assert.False(main.Button_BQ_DepRateUp_Open.Enabled)
                           main.TextBox_BQ_DepCnt.Text = "1"
                           ' With a Colorado zip the association starts at "N", so the family
                           ' total below has no association fee.
                           Assert.Equal("N", main.ComboBox_PD_Association.SelectedValue)

                           main.ComboBox_PD_Plan.SelectedValue = "7"
                           ' The HSA plan shows the combined deductible-and-coinsurance picker in
                           ' place of the separate coinsurance combo.
                           Assert.True(main.ComboBox_PD_HSA_DeductibleCoinsurance.Visible)
                           Assert.False(main.ComboBox_PD_MM_Coinsurance.Visible)
                           Assert.Equal({"D2-100", "D3-80"}, CType(main.ComboBox_PD_HSA_DeductibleCoinsurance.DataSource, ArrayList).Cast(Of WelneTra.Parameter).Select(Function(p) p.ValueMember))
                           main.ComboBox_PD_HSA_DeductibleCoinsurance.SelectedValue = "D3-80"
                           main.ComboBox_PD_PPO.SelectedValue = "SUMMIT"
                           ' HSA family rate: 0.9 spouse discount x 0.95 for three lives = 0.855, on 155, 161 and 35.
                           Assert.Equal({"Base Premium", "132.53", "137.66", "29.93", "300.12"}, Row(main, "Base Premium"))
                           ' Equal to the base total because association "N" adds no fee.
                           Assert.Equal("300.12", Total(main))
                           Assert.Equal("$325.12", Row(main, "1st Month's Total Remittance")(4))

                           main.ComboBox_PD_Association.SelectedValue = "SBA"
                           ' The SBA fee on this family quote is 20.00, where the single Texas
                           ' quote paid 10.00.
                           Assert.Equal("20.00", Row(main, "Association Fee (SBA)")(4))

                           main.Button_BQ_DepRateUp_Open.PerformClick()
                           Assert.True(main.Panel_DepRateUp.Visible)
                           ' One dependent, so only the first dependent's rate-up box is enabled.
                           Assert.True(main.TextBox_BQ_DepRateUp1.Enabled)
                           Assert.False(main.TextBox_BQ_DepRateUp2.Enabled)
                           main.TextBox_BQ_DepRateUp1.Text = "50"
                           main.Button_BQ_DepRateUp_Close.PerformClick()
                           Assert.False(main.Panel_DepRateUp.Visible)
                           ' 35 x 1.5 x 0.855.
                           Assert.Equal("44.89", Row(main, "Base Premium")(3))
                           ' The dependent column marks its rate-up with "*", and a "Dep 1: 50%"
                           ' row is added at the end.
                           Assert.Equal("*", Row(main, "Rate Up %")(3))
                           Assert.Equal("Dep 1: 50%", main.TableModel_Quote.Rows.Last().Cells(0).Text)
                           ' 300.12 with the dependent's 29.93 replaced by 44.89 gives 315.08,
                           ' plus the 20.00 association fee gives 335.08.
                           Assert.Equal("335.08", Total(main))

                           ' The HSA plan is not offered for a child quote, so PPO Copay takes its place, keeping
                           ' 80% / $5,000: child (70 + 5) x 1.05 + copay 10.50 + pharmacy 21, and the additional
                           ' child at 50% (65 x 1.5 x 1.05 + 15.75 + 31.50).
                           main.TabControl_BQCQ.SelectedIndex = 1
                           Assert.Equal({"1", "80", "D3"}, {CStr(main.ComboBox_PD_Plan.SelectedValue), main.quote.coinsurance, main.quote.deductible})
                           Assert.Equal("Primary Child", main.ColumnModel_Quote.Columns(1).Text)
                           ' The spouse column is 0.00 on a child quote.
                           Assert.Equal({"Base Premium", "110.25", "0.00", "149.63", "259.88"}, Row(main, "Base Premium"))
                           ' 259.88 plus the 20.00 association fee.
                           Assert.Equal("279.88", Total(main))
                       End Sub)
    End Sub

    <Fact>
    Public Sub TheMatrixKeepsItsSelectionAndADoubleClickedPremiumBecomesTheQuote()
        MainWindow.ResetRegistry()
        MainWindow.Run(Sub()
                           Dim main As WelneTra.Main = MainWindow.Open()
                           main.TextBox_Zip.Text = "75001"
                           main.TextBox_BQ_AppAge.Text = "40"
                           main.MenuItem_View_Matrix.PerformClick()
                           ' Every matrix row starts selected, and the current plan's premium cell
                           ' is highlighted in gold.
                           Assert.Equal("xxxx", Selection(main))
                           Assert.Equal(Drawing.Color.Gold, Premium(main, "3-70-D3").BackColor)

                           main.ContextMenu_Matrix_SelectNone.PerformClick()
                           ' Only the third row is checked before a change rebuilds the matrix.
                           main.TableModel_Matrix.Rows(2).Cells(0).Checked = True
                           ' A change rebuilds the matrix from the selection kept for the proposal.
                           main.ComboBox_BQ_AppTob.SelectedValue = "Y"
                           Assert.Equal("ooxo", Selection(main))
                           ' With tobacco the single total's 187.20 base becomes 224.64 (× 1.2),
                           ' plus 10.00 association, giving 234.64.
                           Assert.Equal("234.64", Premium(main, "3-70-D3").Text)
                           main.ContextMenu_Matrix_SelectAll.PerformClick()
                           ' Select All, then Refresh, restores every check and leaves the status
                           ' bar at "Ready".
                           main.ContextMenu_Matrix_Refresh.PerformClick()
                           Assert.Equal("xxxx", Selection(main))
                           Assert.Equal("Ready", main.StatusBarPanel_Help.Text)

                           ' PPO Copay 70% / $5,000 with tobacco: 216 x 1.04 + copay 12 x 1.155 + pharmacy 24 x 1.05 + 10.
                           Assert.Equal("273.70", Premium(main, "1-70-D3").Text)
                           Dim table = main.Table_Matrix
                           ' CellBounds is non-public, so it is called through reflection for cell
                           ' (1, 5), the matrix cell that the assertions below show is the 1-70-D3
                           ' premium.
                           Dim bounds = CType(table.GetType().GetMethod("CellBounds", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(table, {1, 5}), Drawing.Rectangle)
                           ' The press, 5 pixels inside the cell, selects that cell before the
                           ' double click acts on it.
                           Raise(table, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, bounds.X + 5, bounds.Y + 5, 0))
                           Raise(table, "OnDoubleClick", EventArgs.Empty)
                           ' The double click returns to the Single Plan tab with the clicked
                           ' plan, coinsurance and deductible selected, and its premium becomes
                           ' the total.
                           Assert.Equal(0, main.TabControl_QMA.SelectedIndex)
                           Assert.Equal({"1", "70", "D3"}, {CStr(main.ComboBox_PD_Plan.SelectedValue), CStr(main.ComboBox_PD_MM_Coinsurance.SelectedValue), CStr(main.ComboBox_PD_MM_Deductible.SelectedValue)})
                           Assert.Equal("273.70", Total(main))
                       End Sub)
    End Sub

    <Fact>
    Public Sub ViewPlanDesignHandsThePlansBrochureToThePreview()
        MainWindow.ResetRegistry()
        MainWindow.Run(Sub()
                           Dim main As WelneTra.Main = MainWindow.Open()
                           ' The plan-design button stays disabled until a plan is chosen.
                           Assert.False(main.Button_PD_Plan.Enabled)
                           main.TextBox_Zip.Text = "80202"
                           main.TextBox_BQ_AppAge.Text = "40"
                           main.TextBox_BQ_SpsAge.Text = "38"
                           main.ComboBox_PD_Plan.SelectedValue = "7"
                           Assert.True(main.Button_PD_Plan.Enabled)
                           main.Button_PD_Plan.PerformClick()
                           ' Under Mono the browser shows nothing: OpenFile replaces the designer's browser
                           ' with its own (no navigation) only for a file that exists.
                           Dim preview = Application.OpenForms.OfType(Of WelneTra.PreviewDialog).Single()
                           Assert.True(preview.Visible)
                           Assert.False(preview.WebBrowser.AllowNavigation)
                       End Sub)
    End Sub

    <Fact>
    Public Sub TheNetworkPopUpShowsTheNetworksLinkUntilItsTimerHidesIt()
        MainWindow.ResetRegistry()
        MainWindow.Run(Sub()
                           Dim main As WelneTra.Main = MainWindow.Open()
                           main.TextBox_Zip.Text = "80202"
                           main.ComboBox_PD_PPO.SelectedValue = "SUMMIT"
                           ' Hovering shows the chosen network's name and address in a pop-up
                           ' panel.
                           Raise(main.Button_PD_NetworkInfo, "OnMouseHover", EventArgs.Empty)
                           Assert.True(main.Panel_NetworkInfo.Visible)
                           Assert.Equal("Summit PPO Network", main.Label_NetworkName.Text)
                           Assert.Equal("https://example.org/summit", main.LinkLabel_NetworkURL.Text)
                           Raise(main.Button_PD_NetworkInfo, "OnMouseLeave", EventArgs.Empty)
                           ' The loop pumps so the window's timer can tick and hide the panel; the
                           ' 10-second deadline ends the wait if it never does.
                           Dim deadline As Date = Date.Now.AddSeconds(10)
                           While main.Panel_NetworkInfo.Visible And Date.Now < deadline
                               MainWindow.Pump()
                           End While
                           Assert.False(main.Panel_NetworkInfo.Visible)
                       End Sub)
    End Sub

    <Fact>
    Public Sub TheViewMenuAndTheTabsShowTheSameView()
        MainWindow.ResetRegistry()
        MainWindow.Run(Sub()
                           Dim main As WelneTra.Main = MainWindow.Open()
                           main.TextBox_Zip.Text = "75001"
                           ' One letter per View item, in Quote, Matrix, Proposal order: "x"
                           ' checked, "o" not.
                           Dim checks = Function() String.Concat({main.MenuItem_View_Quote, main.MenuItem_View_Matrix, main.MenuItem_View_Proposal}.Select(Function(m) If(m.Checked, "x", "o")))
                           main.MenuItem_View_Matrix.PerformClick()
                           Assert.Equal(1, main.TabControl_QMA.SelectedIndex)
                           Assert.Equal("oxo", checks())
                           ' The plan combo is disabled only while the matrix tab is shown.
                           Assert.False(main.ComboBox_PD_Plan.Enabled)
                           main.MenuItem_View_Proposal.PerformClick()
                           Assert.Equal(2, main.TabControl_QMA.SelectedIndex)
                           Assert.Equal("oox", checks())
                           Assert.True(main.ComboBox_PD_Plan.Enabled)
                           main.MenuItem_View_Quote.PerformClick()
                           Assert.Equal(0, main.TabControl_QMA.SelectedIndex)
                           Assert.Equal("xoo", checks())

                           ' Changing tabs directly updates the View checks and the status help
                           ' just as the menu does.
                           main.TabControl_QMA.SelectedIndex = 1
                           Assert.Equal("oxo", checks())
                           Assert.StartsWith("Choose which plans", main.StatusBarPanel_Help.Text)
                           main.TabControl_QMA.SelectedIndex = 0
                           Assert.Equal("xoo", checks())
                           Assert.True(main.ComboBox_PD_Plan.Enabled)
                       End Sub)
    End Sub

    <Fact>
    Public Sub TheAdministrativeOverrideWidensTheDatesShowsStateBenefitsAndSwitchesImo()
        MainWindow.ResetRegistry()
        ' Under Mono the tests run in the runner's own domain and configuration, which the
        ' configuration system caches: for the window's start it reads a file that turns the
        ' override on, as WelneTra.exe.config would.
        Dim config As String = Path.Combine(Path.GetTempPath(), "WelneTra.Override.config")
        File.WriteAllText(config, "<configuration><appSettings><add key=""Administrative Override"" value=""enable"" /></appSettings></configuration>")
        ' Mono keeps the parsed configuration in a non-public field of ConfigurationManager's
        ' static config system. The runner's own value is kept so it can be put back.
        Dim configSystem As Object = GetType(ConfigurationManager).GetField("configSystem", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Dim cached As FieldInfo = configSystem.GetType().GetField("cfg", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim runner As Object = cached.GetValue(configSystem)
        MainWindow.Run(Sub()
                           Dim main As WelneTra.Main
                           ' The mapped file is swapped in on the UI thread only around Open, and
                           ' Finally restores the runner's configuration even if Open throws.
                           cached.SetValue(configSystem, ConfigurationManager.OpenMappedExeConfiguration(New ExeConfigurationFileMap With {.ExeConfigFilename = config}, ConfigurationUserLevel.None))
                           Try
                               main = MainWindow.Open()
                           Finally
                               cached.SetValue(configSystem, runner)
                           End Try
                           Assert.True(main.ComboBox_IMO_Override.Visible)
                           ' The override combo lists these four names in this order.
                           Assert.Equal({"AHU", "CIB", "HA", "FR"}, CType(main.ComboBox_IMO_Override.DataSource, String()))

                           ' A woman of 40 on both dates, PPO Saver 70% / $2,500 on PRAIRIE: 210 x 1.1 x 0.9, then
                           ' from 2030 with the state factor 1.1.
                           main.ComboBox_EffectiveDate.SelectedValue = "12/15/2029"
                           main.TextBox_Zip.Text = "75001"
                           Assert.True(main.GroupBox_TX_Benefits.Visible)
                           ' Born on 1 June 1989, she is 40 on both 12/15/2029 and 01/01/2030, so
                           ' only the date's state factor changes.
                           main.DateTimePicker_BQ_AppDob.Value = New Date(1989, 6, 1)
                           main.ComboBox_BQ_AppSex.SelectedValue = "F"
                           main.ComboBox_PD_MM_Deductible.SelectedValue = "D2"
                           Assert.Equal("40", main.TextBox_BQ_AppAge.Text)
                           ' 210 × 1.1 × 0.9 = 207.90.
                           Assert.Equal("207.90", Row(main, "Total Premiums")(4))
                           main.ComboBox_EffectiveDate.SelectedValue = "01/01/2030"
                           Assert.Equal("40", main.TextBox_BQ_AppAge.Text)
                           ' From 2030 the factors are 1.1 × 1.1 × 0.9 = 1.089, so 210 × 1.089 =
                           ' 228.69.
                           Assert.Equal("228.69", Row(main, "Total Premiums")(4))
                           Assert.Equal("$263.69", Row(main, "1st Month's Total Remittance")(4))
                           ' Texas mandated benefits: x 1.16, so 210 x round(1.089 x 1.16, 3).
                           main.ComboBox_TX_SMB.SelectedValue = "Y"
                           Assert.Equal("265.23", Row(main, "Total Premiums")(4))
                           ' The mandated-benefits row shows no amount of its own in the total
                           ' column.
                           Assert.Equal("", Row(main, "State Mandated Benefits")(4))

                           For Each imoName As String In {"FR", "HA", "CIB", "AHU"}
                               ' Each switch changes the window's IMO and clears the zip, so the
                               ' zip is entered again before the association is read.
                               main.ComboBox_IMO_Override.SelectedItem = imoName
                               Assert.Equal(imoName, main.IMO.ToString())
                               Assert.Equal("", main.TextBox_Zip.Text)
                               main.TextBox_Zip.Text = "75001"
                               ' Each IMO offers exactly one association, and the quote takes it;
                               ' Single throws if there are none or several.
                               Dim association = CType(main.ComboBox_PD_Association.DataSource, ArrayList).Cast(Of WelneTra.Parameter).Single()
                               Assert.Equal(New Dictionary(Of String, String) From {{"FR", "HAAA"}, {"HA", "UBA"}, {"CIB", "HBA"}, {"AHU", "SBA"}}(imoName), association.ValueMember)
                               Assert.Equal(association.ValueMember, main.quote.association)
                           Next
                       End Sub)
        ' Deleted after Run returns, once the window no longer needs it.
        File.Delete(config)
    End Sub

    <Fact>
    Public Sub TheInputChecksShowTheirMessagesAndKeepThePremiums()
        MainWindow.ResetRegistry()
        MainWindow.Run(Sub()
                           Dim main As WelneTra.Main = MainWindow.Open()
                           Dim letter As New KeyPressEventArgs("a"c)
                           ' The key press is marked handled, so the letter never reaches the box
                           ' and the status bar explains why.
                           Raise(main.TextBox_Zip, "OnKeyPress", letter)
                           Assert.True(letter.Handled)
                           Assert.Equal("Zip must contain numbers 0-9", main.StatusBarPanel_Help.Text)

                           main.TextBox_Zip.Text = "75001"
                           main.TextBox_BQ_AppAge.Text = "17"
                           Assert.Equal("Primary/Spouse age must be between 18 and 63", main.StatusBarPanel_Help.Text)
                           ' An age out of range is cleared from the box and left at 0 on the
                           ' quote.
                           Assert.Equal("", main.TextBox_BQ_AppAge.Text)
                           Assert.Equal(0, main.quote.appAge)
                           ' Pasted text that is not all digits is refused, as a number out of range is.
                           main.TextBox_BQ_AppAge.Text = "4a"
                           Assert.Equal("", main.TextBox_BQ_AppAge.Text)
                           main.TextBox_BQ_AppAge.Text = "40"
                           Assert.Equal("197.20", Total(main))

                           main.TextBox_BQ_DepCnt.Text = "11"
                           Assert.Equal("No more than ten (10) dependents allowed", main.StatusBarPanel_Help.Text)
                           Assert.Equal("", main.TextBox_BQ_DepCnt.Text)
                           Assert.Equal(0, main.quote.depCnt)
                           main.TextBox_BQ_AppRateUp.Text = "101"
                           Assert.Equal("Rate up cannot exceed 100%", main.StatusBarPanel_Help.Text)
                           ' An excessive rate-up is reset to "0", not cleared, and the quote
                           ' keeps 0.
                           Assert.Equal("0", main.TextBox_BQ_AppRateUp.Text)
                           Assert.Equal(0, main.quote.appRateUp)
                           main.TextBox_BQ_DepCnt.Text = "1a"
                           main.TextBox_BQ_AppRateUp.Text = "1a"
                           ' Text that is not all digits is refused: the count goes back to empty
                           ' and the rate-up to "0".
                           Assert.Equal({"", "0"}, {main.TextBox_BQ_DepCnt.Text, main.TextBox_BQ_AppRateUp.Text})
                           ' None of the refused entries changes the premium, which stays at
                           ' 197.20.
                           Assert.Equal("197.20", Total(main))

                           ' A pasted zip that is not all digits clears the state, as an unknown zip does.
                           main.TextBox_Zip.Text = "7500a"
                           Assert.Equal({"", "Zip must contain numbers 0-9"}, {main.TextBox_State.Text, main.StatusBarPanel_Help.Text})
                           main.ComboBox_EffectiveDate.SelectedIndex = 1

                           ' A zip of a state without rates is refused with a message, and the state is cleared.
                           Dim shown As New List(Of String)
                           ' The message box that the zip below shows is answered with OK, and its
                           ' text is collected in shown.
                           MainWindow.AnswerMessages(shown, DialogResult.OK)
                           main.TextBox_Zip.Text = "90210"
                           Assert.Equal("Failed to load plans." & vbCrLf & vbCrLf & "CA 90210 is not currently available.", shown.Single())
                           ' Zip, state and the quote's zip are all cleared, and no premium rows
                           ' remain.
                           Assert.Equal({"", "", "0"}, {main.TextBox_Zip.Text, main.TextBox_State.Text, main.quote.zip.ToString()})
                           Assert.Equal(0, main.TableModel_Quote.Rows.Count)
                       End Sub)
    End Sub
End Class
