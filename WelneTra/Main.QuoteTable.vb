' Builds the on-screen premium breakdown grid for the current quote. UpdateTableQuote asks
' rateCalculator for a detailed Hashtable keyed by "app", "sps", "dep", "total" and "fees", each
' holding amounts keyed by component name. It then rebuilds the TableModel_Quote rows from top to
' bottom: base premium, rate-up percentages, optional benefits, totals and fees, first-month
' remittance, and a per-dependent rate-up footnote. Column headings and visibility depend on
' whether the quote is for a child (childQuote 1) or not (0). The method reads state shared across
' Main: quote, rateCalculator, parameters and the Panel_DepRateUp text boxes.
Imports System.Data.SqlClient
Imports WelneTra.Parameters
Imports WelneTra.Premiums
Imports WelneTra.Rates
Imports WelneTra.Help
Imports WelneTra.Enrollment
Imports XPTable
Imports XPTable.Models
Imports Download

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "Quote Table"

    ''' <summary>
    ''' Clears and repopulates the quote table from the current quote. Every premium cell is
    ''' formatted with "{0:f}", giving fixed-point text with two decimals by default. Columns are
    ''' label, primary (or primary child), spouse, dependents and total, at indices 0 to 4.
    ''' </summary>
    Private Sub UpdateTableQuote()
        ' One bold font is shared by the section heading, the total rows and the footnote heading
        ' so they stand out from the detail rows.
        Dim prmFont As New Font("Arial", 8.5, FontStyle.Bold, GraphicsUnit.Point)
        Dim i As Byte
        Dim premiums As Hashtable
        Try
            ' The premiums are calculated before BeginUpdate, so a failed calculation leaves the
            ' existing table untouched.
            premiums = rateCalculator.CalculateQuote(quote, Rates.BreakOuts.Detailed)
        Catch ex As Exception
            ' The caller receives a plain Exception that carries only the original message.
            Throw New Exception(ex.Message)
        End Try
        ' BeginUpdate is paired with EndUpdate in the Finally block, so redrawing resumes even if
        ' a lookup below throws partway through and leaves a partly filled table.
        Table_Quote.BeginUpdate()
        Try
            TableModel_Quote.Rows.Clear()
            ' Column headings are reset on every call because the same column model serves both
            ' quote types.
            Select Case quote.childQuote
                Case 0
                    ColumnModel_Quote.Columns(1).Text = "Primary"
                    ColumnModel_Quote.Columns(1).Width = 50
                    ' The spouse column shows only when a spouse sex is set, meaning any value
                    ' other than "-".
                    ColumnModel_Quote.Columns(2).Visible = (quote.spsSex <> "-")
                    ColumnModel_Quote.Columns(3).Text = "Dep(s)"
                    ColumnModel_Quote.Columns(3).Width = 50
                    ColumnModel_Quote.Columns(3).Visible = (quote.depCnt > 0)
                Case 1
                    ColumnModel_Quote.Columns(1).Text = "Primary Child"
                    ColumnModel_Quote.Columns(1).Width = 80
                    ' Child quotes have no spouse, so column 2 is always hidden for them.
                    ColumnModel_Quote.Columns(2).Visible = False
                    ColumnModel_Quote.Columns(3).Text = "Addt'l Child(ren)"
                    ColumnModel_Quote.Columns(3).Width = 90
                    ColumnModel_Quote.Columns(3).Visible = (quote.depCnt > 0)
            End Select

            ' Quote Premiums
            TableModel_Quote.Rows.Add(New Row(New String() {"Base Premium", String.Format("{0:f}", premiums("app").Item("basePremium")), String.Format("{0:f}", premiums("sps").Item("basePremium")), String.Format("{0:f}", premiums("dep").Item("basePremium")), String.Format("{0:f}", premiums("total").Item("basePremium"))}))

            If quote.childQuote = 0 Then
                ' In VB, And binds tighter than Or, so this reads as appRateUp > 0 Or spsRateUp >
                ' 0 Or (depCnt > 0 And the dependent rate-up sum > 0). The ten dependent rate-ups
                ' are added in pairs, each pair's sum goes through CByte and must fit 0 to 255,
                ' and the five results are then added as Int32. Neither operator short-circuits,
                ' so the whole sum is always evaluated.
                If quote.appRateUp > 0 Or quote.spsRateUp > 0 Or quote.depCnt > 0 And Convert.ToInt32(CByte(quote.depRateUp1 + quote.depRateUp2)) + Convert.ToInt32(CByte(quote.depRateUp3 + quote.depRateUp4)) + Convert.ToInt32(CByte(quote.depRateUp5 + quote.depRateUp6)) + Convert.ToInt32(CByte(quote.depRateUp7 + quote.depRateUp8)) +
                            Convert.ToInt32(CByte(quote.depRateUp9 + quote.depRateUp10)) > 0 Then
                    Dim tmpAppRateUp As String = ""
                    Dim tmpSpsRateUp As String = ""
                    Dim tmpDepRateUp As String = ""

                    ' Rate-ups are shown as whole percentages, for example appRateUp 25 becomes
                    ' "25%". Members with no rate-up get an empty cell.
                    If quote.appRateUp > 0 Then
                        tmpAppRateUp = quote.appRateUp.ToString & "%"
                    End If
                    If quote.spsRateUp > 0 Then
                        tmpSpsRateUp = quote.spsRateUp.ToString & "%"
                    End If
                    ' Each dependent can have its own rate-up, so the dependent cell shows only
                    ' "*" here. The footnote rows at the end of the table list the actual
                    ' percentages.
                    If quote.depCnt > 0 And Convert.ToInt32(CByte(quote.depRateUp1 + quote.depRateUp2)) + Convert.ToInt32(CByte(quote.depRateUp3 + quote.depRateUp4)) + Convert.ToInt32(CByte(quote.depRateUp5 + quote.depRateUp6)) + Convert.ToInt32(CByte(quote.depRateUp7 + quote.depRateUp8)) +
                            Convert.ToInt32(CByte(quote.depRateUp9 + quote.depRateUp10)) > 0 Then
                        tmpDepRateUp = "*"
                    End If
                    TableModel_Quote.Rows.Add(New Row(New String() {"Rate Up %", tmpAppRateUp, tmpSpsRateUp, tmpDepRateUp, ""}))
                End If
            Else
                ' For child quotes, depRateUp belongs to the primary child and goes in column 1.
                ' The "*" for additional children goes in column 3, following the same precedence
                ' rule as the adult branch.
                If quote.depRateUp > 0 Or quote.depCnt > 0 And Convert.ToInt32(CByte(quote.depRateUp1 + quote.depRateUp2)) + Convert.ToInt32(CByte(quote.depRateUp3 + quote.depRateUp4)) + Convert.ToInt32(CByte(quote.depRateUp5 + quote.depRateUp6)) + Convert.ToInt32(CByte(quote.depRateUp7 + quote.depRateUp8)) +
                            Convert.ToInt32(CByte(quote.depRateUp9 + quote.depRateUp10)) > 0 Then
                    Dim tmpDepRateUp As String = ""
                    Dim tmpDepRateUpMark As String = ""

                    If quote.depRateUp > 0 Then tmpDepRateUp = quote.depRateUp.ToString & "%"
                    If quote.depCnt > 0 And Convert.ToInt32(CByte(quote.depRateUp1 + quote.depRateUp2)) + Convert.ToInt32(CByte(quote.depRateUp3 + quote.depRateUp4)) + Convert.ToInt32(CByte(quote.depRateUp5 + quote.depRateUp6)) + Convert.ToInt32(CByte(quote.depRateUp7 + quote.depRateUp8)) +
                            Convert.ToInt32(CByte(quote.depRateUp9 + quote.depRateUp10)) > 0 Then
                        tmpDepRateUpMark = "*"
                    End If
                    TableModel_Quote.Rows.Add(New Row(New String() {"Rate Up %", tmpDepRateUp, "", tmpDepRateUpMark, ""}))
                End If
            End If

            ' optVisible decides whether the "Optional Benefits" heading appears. It must be true
            ' whenever at least one of the option rows below will be added. The conditions here
            ' therefore mirror, one for one, the If tests in the block that follows.
            Dim optVisible As Boolean = False
            ' Lifetime maximum codes of 2 or less add no row. Only higher codes count as an
            ' optional benefit.
            If quote.lifetimeMaximum > 2 Then optVisible = True
            ' Life insurance and maternity are offered only on non-child quotes. In every other
            ' option, "N" means not selected.
            If quote.childQuote = 0 AndAlso (quote.lifeInsurance <> "N" Or quote.maternity <> "N") Then optVisible = True
            If quote.supplementalAccident <> "N" Then optVisible = True
            ' Only the selected state's own riders are checked. Any other state adds nothing here.
            Select Case quote.state
                Case "CO"
                    If quote.state_CO_HHC <> "N" Then optVisible = True
                Case "GA"
                    If quote.state_GA_BMM <> "N" Or quote.state_GA_BMT <> "N" Or quote.state_GA_HHT <> "N" Or quote.state_GA_MDB <> "N" Or quote.state_GA_MOB <> "N" Then optVisible = True
                Case "MS"
                    If quote.state_MS_DSM <> "N" Or quote.state_MS_MAM <> "N" Or quote.state_MS_MIL <> "N" Or quote.state_MS_DAN <> "N" Or quote.state_MS_CIM <> "N" Then optVisible = True
                Case "TX"
                    If quote.state_TX_SMB <> "N" Then optVisible = True
            End Select

            If optVisible = True Then
                Dim optRow As New Row(New String() {"Optional Benefits", "", "", "", ""})
                optRow.Cells(0).Font = prmFont
                TableModel_Quote.Rows.Add(optRow)
                ' The row label joins a fixed prefix with the display text that
                ' parameters.reverseLookUp returns for the stored lifetimeMaximum code, which is
                ' converted to a string to serve as the key.
                If quote.lifetimeMaximum > 2 Then
                    TableModel_Quote.Rows.Add(New Row(New String() {
                                                   "Lifetime Maximum: " & parameters.reverseLookUp("lifetimeMaximum").Item(quote.lifetimeMaximum.ToString()),
                                                   String.Format("{0:f}", premiums("app").Item("lifetimeMaximum")),
                                                   String.Format("{0:f}", premiums("sps").Item("lifetimeMaximum")),
                                                   String.Format("{0:f}", premiums("dep").Item("lifetimeMaximum")),
                                                   String.Format("{0:f}", premiums("total").Item("lifetimeMaximum"))}))
                End If
                If quote.childQuote = 0 Then
                    If quote.lifeInsurance <> "N" Then
                        TableModel_Quote.Rows.Add(New Row(New String() {
                                                       parameters.reverseLookUp("lifeInsurance").Item(quote.lifeInsurance),
                                                       String.Format("{0:f}", premiums("app").Item("lifeInsurance")),
                                                       String.Format("{0:f}", premiums("sps").Item("lifeInsurance")),
                                                       String.Format("{0:f}", premiums("dep").Item("lifeInsurance")),
                                                       String.Format("{0:f}", premiums("total").Item("lifeInsurance"))}))
                    End If
                    If quote.maternity <> "N" Then
                        Dim tmpAppMaternity As String = String.Format("{0:f}", premiums("app").Item("maternity"))
                        Dim tmpSpsMaternity As String = String.Format("{0:f}", premiums("sps").Item("maternity"))
                        ' Maternity is priced for the female member only. For example, if the
                        ' applicant is "F", the spouse cell is blanked and the applicant's amount
                        ' is kept; otherwise the applicant cell is blanked. The total column shows
                        ' premiums("total") either way.
                        If quote.appSex = "F" Then
                            tmpSpsMaternity = ""
                        Else
                            tmpAppMaternity = ""
                        End If
                        TableModel_Quote.Rows.Add(New Row(New String() {parameters.reverseLookUp("maternity").Item(quote.maternity), tmpAppMaternity, tmpSpsMaternity, "", String.Format("{0:f}", premiums("total").Item("maternity"))}))
                    End If
                End If
                If quote.supplementalAccident <> "N" Then
                    TableModel_Quote.Rows.Add(New Row(New String() {
                                                  parameters.reverseLookUp("supplementalAccident").Item(quote.supplementalAccident),
                                                  String.Format("{0:f}", premiums("app").Item("supplementalAccident")),
                                                  String.Format("{0:f}", premiums("sps").Item("supplementalAccident")),
                                                  String.Format("{0:f}", premiums("dep").Item("supplementalAccident")),
                                                  String.Format("{0:f}", premiums("total").Item("supplementalAccident"))}))
                End If

                ' State Specific Options
                Select Case quote.state
                    ' State rider rows show only their label. Their cost cells stay empty because
                    ' no per-member rider amounts are read from premiums.
                    Case "CO"
                        If quote.state_CO_HHC <> "N" Then
                            TableModel_Quote.Rows.Add(New Row(New String() {parameters.reverseLookUp("state_CO_HHC").Item(quote.state_CO_HHC), "", "", "", ""}))
                        End If
                    Case "GA"
                        If quote.state_GA_BMM <> "N" Then
                            TableModel_Quote.Rows.Add(New Row(New String() {parameters.reverseLookUp("state_GA_BMM").Item(quote.state_GA_BMM), "", "", "", ""}))
                        End If
                        If quote.state_GA_BMT <> "N" Then
                            TableModel_Quote.Rows.Add(New Row(New String() {parameters.reverseLookUp("state_GA_BMT").Item(quote.state_GA_BMT), "", "", "", ""}))
                        End If
                        If quote.state_GA_HHT <> "N" Then
                            TableModel_Quote.Rows.Add(New Row(New String() {parameters.reverseLookUp("state_GA_HHT").Item(quote.state_GA_HHT), "", "", "", ""}))
                        End If
                        If quote.state_GA_MDB <> "N" Then
                            TableModel_Quote.Rows.Add(New Row(New String() {parameters.reverseLookUp("state_GA_MDB").Item(quote.state_GA_MDB), "", "", "", ""}))
                        End If
                        If quote.state_GA_MOB <> "N" Then
                            TableModel_Quote.Rows.Add(New Row(New String() {parameters.reverseLookUp("state_GA_MOB").Item(quote.state_GA_MOB), "", "", "", ""}))
                        End If
                    ' These rows are added in the order CIM, DAN, DSM, MAM, MIL, which differs
                    ' from the order of the visibility test above. Only the row order depends on
                    ' this sequence.
                    Case "MS"
                        If quote.state_MS_CIM <> "N" Then
                            TableModel_Quote.Rows.Add(New Row(New String() {parameters.reverseLookUp("state_MS_CIM").Item(quote.state_MS_CIM), "", "", "", ""}))
                        End If
                        If quote.state_MS_DAN <> "N" Then
                            TableModel_Quote.Rows.Add(New Row(New String() {parameters.reverseLookUp("state_MS_DAN").Item(quote.state_MS_DAN), "", "", "", ""}))
                        End If
                        If quote.state_MS_DSM <> "N" Then
                            TableModel_Quote.Rows.Add(New Row(New String() {parameters.reverseLookUp("state_MS_DSM").Item(quote.state_MS_DSM), "", "", "", ""}))
                        End If
                        If quote.state_MS_MAM <> "N" Then
                            TableModel_Quote.Rows.Add(New Row(New String() {parameters.reverseLookUp("state_MS_MAM").Item(quote.state_MS_MAM), "", "", "", ""}))
                        End If
                        If quote.state_MS_MIL <> "N" Then
                            TableModel_Quote.Rows.Add(New Row(New String() {parameters.reverseLookUp("state_MS_MIL").Item(quote.state_MS_MIL), "", "", "", ""}))
                        End If
                    Case "TX"
                        If quote.state_TX_SMB <> "N" Then
                            TableModel_Quote.Rows.Add(New Row(New String() {parameters.reverseLookUp("state_TX_SMB").Item(quote.state_TX_SMB), "", "", "", ""}))
                        End If
                End Select
            End If

            ' Total Premiums
            Dim totalPremiumsRow As New Row(New String() {"Total Premiums", String.Format("{0:f}", premiums("app").Item("subTotalPremium")), String.Format("{0:f}", premiums("sps").Item("subTotalPremium")), String.Format("{0:f}", premiums("dep").Item("subTotalPremium")), String.Format("{0:f}", premiums("total").Item("subTotalPremium"))})
            ' Setting the font on the row styles every cell in the total line, unlike optRow,
            ' where only the label cell is bold.
            totalPremiumsRow.Font = prmFont
            TableModel_Quote.Rows.Add(totalPremiumsRow)

            ' The association fee row appears only when the calculator returned a positive fee.
            ' Its label appends the quote's association value in parentheses to the looked-up fee
            ' name.
            If premiums("fees").Item("association") > 0 Then
                TableModel_Quote.Rows.Add(New Row(New String() {String.Format("{0} ({1})", parameters.reverseLookUp("fees").Item("association"), quote.association), "", "", "", String.Format("{0:f}", premiums("fees").Item("association"))}))
            End If
            ' Total Monthly Premium
            Dim monthlyPremiumRow As New Row(New String() {"Total Monthly Premium", "", "", "", String.Format("{0:f}", premiums("total").Item("totalPremium"))})
            monthlyPremiumRow.Font = prmFont
            ' The monthly total gets a grey background to mark it as the main figure of the table.
            monthlyPremiumRow.BackColor = Color.Gainsboro
            TableModel_Quote.Rows.Add(monthlyPremiumRow)

            ' An empty row acts as a visual spacer between the monthly figures and the one-time
            ' items.
            TableModel_Quote.Rows.Add(New Row(New String() {}))
            ' The application fee is always listed, even when the amount is zero.
            TableModel_Quote.Rows.Add(New Row(New String() {parameters.reverseLookUp("fees").Item("application"), "", "", "", String.Format("{0:f}", premiums("fees").Item("application"))}))
            ' This is the only cell built with a "$" prefix in its format string.
            Dim remittanceRow As New Row(New String() {"1st Month's Total Remittance", "", "", "", String.Format("${0:f}", premiums("total").Item("1stMonthPremium"))})
            remittanceRow.Font = prmFont
            TableModel_Quote.Rows.Add(remittanceRow)

            ' The footnote block uses the same dependent rate-up test as the rate-up row, so it
            ' appears exactly when that row showed "*".
            If quote.depCnt > 0 And Convert.ToInt32(CByte(quote.depRateUp1 + quote.depRateUp2)) + Convert.ToInt32(CByte(quote.depRateUp3 + quote.depRateUp4)) + Convert.ToInt32(CByte(quote.depRateUp5 + quote.depRateUp6)) + Convert.ToInt32(CByte(quote.depRateUp7 + quote.depRateUp8)) +
                            Convert.ToInt32(CByte(quote.depRateUp9 + quote.depRateUp10)) > 0 Then
                TableModel_Quote.Rows.Add(New Row(New String() {}))
                Dim rateUpRow As New Row(New String() {"* Dependent Rate Up(s)", "", "", "", ""})
                rateUpRow.Font = prmFont
                TableModel_Quote.Rows.Add(rateUpRow)
                Dim tb As TextBox
                Dim depText As String
                ' Loops once per dependent. i is a Byte, and it also builds the control names
                ' TextBox_BQ_DepRateUp1 through TextBox_BQ_DepRateUpN.
                For i = 1 To quote.depCnt
                    ' Relies on Panel_DepRateUp holding one text box per dependent with that exact
                    ' name. The footnote shows the text as typed, not the value stored in quote.
                    tb = CType(Panel_DepRateUp.Controls("TextBox_BQ_DepRateUp" & i.ToString()), TextBox)
                    ' An empty text box is shown as 0%. For example, if dependent 2's box is
                    ' blank, the row reads "Dep 2: 0%".
                    If tb.Text.Length = 0 Then
                        depText = String.Format("Dep {0}: 0%", i)
                    Else
                        depText = String.Format("Dep {0}: {1}%", i, tb.Text)
                    End If
                    ' Each footnote row puts the text in the label column and leaves the other
                    ' cells blank.
                    TableModel_Quote.Rows.Add(New Row(New String() {depText, "", "", ""}))
                Next
            End If

        Finally
            ' Runs whether or not row building succeeded, so the table is always repainted with
            ' whatever rows were added.
            Table_Quote.EndUpdate()
        End Try
    End Sub

#End Region

End Class
