' Lists saved quotes from an Access database in an XPTable grid and, for the selected row, shows
' its benefits, contact details and proposal settings in side panes. LoadSavedQuotes reads every
' quote through database1 and, while that reader is still open, runs a benefit query per quote
' through database2. It stores a 29-cell display array in each row and a Tag hashtable with
' "benefit", "contact" and "properties" entries. The selection handler reads that Tag back to fill
' the panes. The menu, context-menu, toolbar, double-click and drag handlers read quoteId from the
' first selected row's Tag and hand it to the Quote* methods, which work through the parent Main
' form or this form's own Quote and preview dialog.
Imports System.IO
Imports System.Text
Imports System.Data.OleDb
Imports System.Text.RegularExpressions

Public Class MySavedQuotes
    Inherits System.Windows.Forms.Form

#Region " Variables "
    ''' <summary>
    ''' Taken from the parent form; QuoteDelete compares its DefaultQuote text with the deleted id
    ''' to decide whether the default must be reset.
    ''' </summary>
    Private ReadOnly registry As Registry
    ''' <summary>
    ''' Its reverseLookUp tables turn the codes stored in the quote table into the display text
    ''' placed in the grid cells.
    ''' </summary>
    Private ReadOnly parameters As Parameters

    Private IMO As IMO
    Private myParent As Main
    Private myParentQuote As Quote
    ''' <summary>
    ''' Connection used by the outer quote query in LoadSavedQuotes.
    ''' </summary>
    Private database1 As Database
    ''' <summary>
    ''' Second connection to the same file, used for the per-quote benefit query while the outer
    ''' reader on database1 is still open; disposed when the form closes.
    ''' </summary>
    Private database2 As Database
    Private errors As Errors
    ''' <summary>
    ''' This form's own Quote, separate from the parent's, opened by QuotePrint and
    ''' QuotePrintPreview to reach a quote's attachment; it is closed when an existing preview
    ''' dialog is replaced.
    ''' </summary>
    Private myQuote As Quote
    ''' <summary>
    ''' Created lazily and replaced on every print or preview; added as an owned form of this
    ''' window.
    ''' </summary>
    Private previewDialog As PreviewDialog
#End Region

#Region " Constructors "
    ''' <summary>
    ''' Copies the parent's shared objects first, because the database paths come from the parent's
    ''' registry. LoadSavedQuotes runs last, since it needs both databases, the parameters and the
    ''' table models to exist.
    ''' </summary>
    Sub New(ByRef myParent As Main)
        MyBase.New()
        InitializeComponent()

        'Assign parent form variables
        Me.IMO = myParent.IMO
        Me.myParent = myParent
        Me.myParentQuote = myParent.quote
        Me.errors = New Errors
        Me.parameters = New Parameters
        Me.registry = myParent.registry

        'Create new database objects
        Me.database1 = New Database(myParent.registry.SavedQuotesPath, Database.ConnectionType.Access)
        ' Both Database objects point at the same saved-quotes file, giving two independent
        ' connections.
        Me.database2 = New Database(myParent.registry.SavedQuotesPath, Database.ConnectionType.Access)

        ' Built with the parent's calculator version so printing here uses the same version as the
        ' main form.
        Me.myQuote = New Quote(Me.myParent.calculatorVersion)

        ' Set header renderers
        Me.Table_Quote.HeaderRenderer = New XPTable.Renderers.GradientHeaderRenderer
        Me.Table_Benefit.HeaderRenderer = New XPTable.Renderers.GradientHeaderRenderer
        Me.Table_Contact.HeaderRenderer = New XPTable.Renderers.GradientHeaderRenderer

        'Load saved quotes xptable
        Me.LoadSavedQuotes()

    End Sub
#End Region

#Region " Methods "
    ''' <summary>
    ''' ReDim array(size) creates size + 1 elements, so LoadSavedQuotes' call with 28 gives indexes
    ''' 0 to 28. Every slot starts as "-", so any block the loader skips (spouse, applicant) still
    ''' shows a dash.
    ''' </summary>
    Private Function BuildNewQuote(ByVal size As Integer) As String()
        Dim array As String()
        ReDim array(size)
        Dim i As Integer
        For i = 0 To size
            array(i) = "-"
        Next
        Return array
    End Function

    ''' <summary>
    ''' Makes a two-cell label/value row for the Benefit and Contact tables. With boldFirstColumn,
    ''' only the label cell is set to bold 8.5 pt Arial; LoadContact uses this and LoadBenefit does
    ''' not.
    ''' </summary>
    Private Function BuildNewRow(ByVal key As String, ByVal value As String, Optional ByVal boldFirstColumn As Boolean = False) As XPTable.Models.Row

#Region " Local Variables "
        Dim row As XPTable.Models.Row
#End Region

#Region " Build Row "
        row = New XPTable.Models.Row(New String() {key, value})
        If boldFirstColumn Then
            row.Cells(0).Font = New Font("Arial", 8.5!, FontStyle.Bold, GraphicsUnit.Point)
        End If

#End Region

#Region " Return "
        Return row
#End Region

    End Function

    ''' <summary>
    ''' Shared by both filter buttons and told apart by sender identity. Apply reloads with the text
    ''' box as a regular expression; Show All reloads unfiltered but leaves the text box contents in
    ''' place.
    ''' </summary>
    Private Sub Click_Button_Filter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Filter_Apply.Click, Button_Filter_ShowAll.Click

#Region " Local Variables "
        Dim button As Button
#End Region

#Region " Get Quote "
        button = sender

        If button Is Button_Filter_Apply Then
            Me.QuoteFilter(Me.TextBox_Filter.Text)
        ElseIf button Is Button_Filter_ShowAll Then
            Me.QuoteRefresh()
        End If

#End Region

    End Sub

    ''' <summary>
    ''' Only Delete is wired to this handler. The selection check must come first, because quoteId
    ''' is read from the first selected row's Tag.
    ''' </summary>
    Private Sub Click_MenuItem_Edit(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem_Edit_Delete.Click

#Region " Local Variables "
        Dim item As MenuItem
        Dim quoteId As Integer
#End Region

#Region " Check Selection "
        If Me.TableModel_Quote.Selections.SelectedItems.Length = 0 Then
            Exit Sub
        End If
#End Region

#Region " Retrieve QuoteId "
        ' The Tag is the hashtable built in LoadSavedQuotes; its "properties" entry holds quoteId
        ' as an Integer.
        quoteId = Me.TableModel_Quote.Selections.SelectedItems(0).Tag.Item("properties").Item("quoteId")
#End Region

#Region " Setup MenuItem "
        item = CType(sender, MenuItem)

        If item Is Me.MenuItem_Edit_Delete Then
            Me.QuoteDelete(quoteId)
        End If

#End Region

    End Sub

    ''' <summary>
    ''' Exit is handled before the selection check so the window can close with nothing selected.
    ''' Open, Print, Print Preview and Save As Default all need a selected row.
    ''' </summary>
    Private Sub Click_MenuItem_File(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem_File_Print.Click, MenuItem_File_Exit.Click, MenuItem_File_SaveAsDefault.Click, MenuItem_File_Open.Click, MenuItem_File_PrintPreview.Click

#Region " Local Variables "
        Dim item As MenuItem
        Dim quoteId As Integer
#End Region

#Region " Menu Based Actions "
        item = CType(sender, MenuItem)

        ' Exit Sub stops the Close call from falling through to the selection code.
        If item Is Me.MenuItem_File_Exit Then
            Me.Close()
            Exit Sub
        End If
#End Region

#Region " Check Selection "
        If Me.TableModel_Quote.Selections.SelectedItems.Length = 0 Then
            Exit Sub
        End If
#End Region

#Region " Retrieve QuoteId "
        quoteId = Me.TableModel_Quote.Selections.SelectedItems(0).Tag.Item("properties").Item("quoteId")
#End Region

#Region " Setup MenuItem "

        If item Is Me.MenuItem_File_Open Then
            Me.QuoteOpen(quoteId)
        ElseIf item Is Me.MenuItem_File_Print Then
            Me.QuotePrint(quoteId)
        ElseIf item Is Me.MenuItem_File_PrintPreview Then
            Me.QuotePrintPreview(quoteId)
        ElseIf item Is Me.MenuItem_File_SaveAsDefault Then
            Me.QuoteSaveDefault(quoteId)
        End If

#End Region

    End Sub

    Private Sub Click_MenuItem_View(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem_View_Refresh.Click
        Dim item As MenuItem
        item = CType(sender, MenuItem)

        If item Is Me.MenuItem_View_Refresh Then
            Me.QuoteRefresh()
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as the File menu: Refresh needs no selection and is handled first, while every
    ''' other context action needs the first selected row's quoteId.
    ''' </summary>
    Private Sub Click_MenuItem_Quotes_ContextMenu(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_Quote_ContextMenu_Print.Click, MenuItem_Quote_ContextMenu_Delete.Click, MenuItem_Quote_ContextMenu_Refresh.Click, MenuItem_Quote_ContextMenu_SaveAsDefault.Click, MenuItem_Quote_ContextMenu_Open.Click, MenuItem_Quote_ContextMenu_PrintPreview.Click

#Region " Local Variables "
        Dim item As MenuItem
        Dim quoteId As Integer
#End Region

#Region " Context Menu Based Actions "
        item = CType(sender, MenuItem)

        If item Is Me.MenuItem_Quote_ContextMenu_Refresh Then
            Me.QuoteRefresh()
            Exit Sub
        End If
#End Region

#Region " Check Selection "
        If Me.TableModel_Quote.Selections.SelectedItems.Length = 0 Then
            Exit Sub
        End If
#End Region

#Region " Retrieve QuoteId "
        quoteId = Me.TableModel_Quote.Selections.SelectedItems(0).Tag.Item("properties").Item("quoteId")
#End Region

#Region " Setup MenuItem "

        If item Is MenuItem_Quote_ContextMenu_Delete Then
            Me.QuoteDelete(quoteId)
        ElseIf item Is MenuItem_Quote_ContextMenu_Open Then
            Me.QuoteOpen(quoteId)
        ElseIf item Is MenuItem_Quote_ContextMenu_Print Then
            Me.QuotePrint(quoteId)
        ElseIf item Is MenuItem_Quote_ContextMenu_PrintPreview Then
            Me.QuotePrintPreview(quoteId)
        ElseIf item Is MenuItem_Quote_ContextMenu_SaveAsDefault Then
            Me.QuoteSaveDefault(quoteId)
        End If
#End Region

    End Sub

    ''' <summary>
    ''' A double-click opens the first selected quote in the parent form; with nothing selected,
    ''' nothing happens.
    ''' </summary>
    Private Sub DoubleClick_Table_Quote(ByVal sender As Object, ByVal e As System.EventArgs) Handles Table_Quote.DoubleClick

#Region " Local Variables "
        Dim quoteId As Integer
#End Region

#Region " Check Selection "
        If Me.TableModel_Quote.Selections.SelectedItems.Length = 0 Then
            Exit Sub
        End If
#End Region

#Region " Retrieve QuoteId "
        quoteId = Me.TableModel_Quote.Selections.SelectedItems(0).Tag.Item("properties").Item("quoteId")
#End Region

#Region " Open Quote "
        Me.QuoteOpen(quoteId)

#End Region

    End Sub

    ''' <summary>
    ''' Dispatches on the button's Tag text. Because the handler exits when nothing is selected,
    ''' every toolbar button needs a selection. Tags other than the four listed do nothing.
    ''' </summary>
    Private Sub Click_ToolBar_Button(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick

#Region " Local Variables "
        Dim quoteId As Integer
#End Region

#Region " Check Selection "
        If Me.TableModel_Quote.Selections.SelectedItems.Length = 0 Then
            Exit Sub
        End If
#End Region

#Region " Retrieve QuoteId "
        quoteId = Me.TableModel_Quote.Selections.SelectedItems(0).Tag.Item("properties").Item("quoteId")
#End Region

#Region " Setup Toolbar Button "
        Select Case e.Button.Tag.ToString
            Case "Delete"
                Me.QuoteDelete(quoteId)
            Case "Open"
                Me.QuoteOpen(quoteId)
            Case "Print"
                Me.QuotePrint(quoteId)
            Case "PrintPreview"
                Me.QuotePrintPreview(quoteId)
        End Select
#End Region

    End Sub

    ''' <summary>
    ''' Disposes the benefit-query connection when the window closes.
    ''' </summary>
    Private Sub Closing_MySavedQuotes(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.database2.Dispose()
    End Sub

    Private Sub KeyPress_TextBox_Filter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_Filter.KeyPress

        ' If the keypressed was the Enter key then handle the event and start the search
        If Asc(e.KeyChar) = 13 Then
            ' Marking the key handled stops the text box from processing the Enter character
            ' itself.
            e.Handled = True
            Me.QuoteFilter(Me.TextBox_Filter.Text)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the Benefit table from the Parameter list stored under the row's "benefit" key,
    ''' showing DisplayMember as the label and ValueMember as the value. An empty list leaves the
    ''' table empty.
    ''' </summary>
    Private Sub LoadBenefit(ByVal benefits As ArrayList)

#Region " Local Variables "
        Dim parameter As Parameter
#End Region

#Region " Build Benefit Table "
        Me.TableModel_Benefit.Rows.Clear()

        For Each parameter In benefits
            Me.TableModel_Benefit.Rows.Add(Me.BuildNewRow(parameter.DisplayMember, parameter.ValueMember))
        Next
#End Region

    End Sub

    ''' <summary>
    ''' Expects the 11-element array built in the Contact block of LoadSavedQuotes. Its index order
    ''' (0 salutation through 10 email) must match the labels here, or values land under the wrong
    ''' heading.
    ''' </summary>
    Private Sub LoadContact(ByVal contact As String())

#Region "Build Contact Information Table"
        Me.TableModel_Contact.Rows.Clear()
        Me.TableModel_Contact.Rows.Add(Me.BuildNewRow("Salutation", contact(0), True))
        Me.TableModel_Contact.Rows.Add(Me.BuildNewRow("First Name", contact(1), True))
        Me.TableModel_Contact.Rows.Add(Me.BuildNewRow("Middle Initial", contact(2), True))
        Me.TableModel_Contact.Rows.Add(Me.BuildNewRow("Last Name", contact(3), True))
        Me.TableModel_Contact.Rows.Add(Me.BuildNewRow("Address 1", contact(4), True))
        Me.TableModel_Contact.Rows.Add(Me.BuildNewRow("Address 2", contact(5), True))
        Me.TableModel_Contact.Rows.Add(Me.BuildNewRow("City", contact(6), True))
        Me.TableModel_Contact.Rows.Add(Me.BuildNewRow("State", contact(7), True))
        Me.TableModel_Contact.Rows.Add(Me.BuildNewRow("Zip", contact(8), True))
        Me.TableModel_Contact.Rows.Add(Me.BuildNewRow("Phone", contact(9), True))
        Me.TableModel_Contact.Rows.Add(Me.BuildNewRow("Email", contact(10), True))
#End Region

    End Sub

    ''' <summary>
    ''' Turns the stored proposal codes into display text. Only "0", "1" and "2" are handled; any
    ''' other value leaves the text box showing whatever the previous selection put there.
    ''' </summary>
    Private Sub LoadProperties(ByVal properties As Hashtable)

#Region " Local Variables "
        Dim parameter As Parameter
#End Region

#Region " Proposal Cover Letter "

        Select Case properties.Item("proposalCover").ToString
            Case "0" 'Default
                Me.TextBox_Selected_Cover.Text = "Default cover letter (Zensanix)"

            Case "1" 'Custom
                ' For a custom cover, the stored memo file name is shown in parentheses.
                Me.TextBox_Selected_Cover.Text = "Custom cover letter (" & properties.Item("proposalMemoFile") & ")"

            Case "2" 'None
                Me.TextBox_Selected_Cover.Text = "None selected"

        End Select

#End Region

#Region " Proposal Quote "
        Select Case properties.Item("proposalQuote").ToString
            Case "0" 'Quote
                Me.TextBox_Selected_Quote.Text = "Quote"

            Case "1" 'Matrix
                Me.TextBox_Selected_Quote.Text = "Matrix"

            Case "2" 'Quote/Matrix
                Me.TextBox_Selected_Quote.Text = "Quote/Matrix"

        End Select
#End Region

#Region " Proposal Forms "

        Me.ListBox_Forms.Items.Clear()

        ' proposalForms is an ArrayList of Parameter; an empty list shows the single placeholder
        ' entry, otherwise each form's ValueMember is listed.
        If properties.Item("proposalForms").Count = 0 Then
            Me.ListBox_Forms.Items.Add("None selected")
        Else
            For Each parameter In properties.Item("proposalForms")
                Me.ListBox_Forms.Items.Add(parameter.ValueMember)
            Next
        End If

#End Region

    End Sub

    ''' <summary>
    ''' Clears all three tables and reloads every quote except excludeQuoteId. The default of 0
    ''' excludes only an id of 0. When filter is set, a row is kept only if one of its 29 display
    ''' cells matches it case-insensitively as a regular expression. Filtering happens after each
    ''' row is built, so every quote still costs one benefit query.
    ''' </summary>
    Private Sub LoadSavedQuotes(Optional ByVal excludeQuoteId As Integer = 0, Optional ByVal filter As String = Nothing)

#Region " Local Variables "
        Dim applicant As String
        Dim benefits As ArrayList
        Dim code As Integer
        Dim command As OleDbCommand
        Dim contact As String()
        Dim forms As ArrayList
        Dim hash1 As Hashtable
        Dim properties As Hashtable
        Dim quote As String()
        Dim reader1 As OleDbDataReader
        Dim reader2 As OleDbDataReader = Nothing
        Dim row As XPTable.Models.Row
        Dim index As Integer
        Dim item As Integer
#End Region

#Region " Setup DB Connection "

        ' Change cursor to AppStarting
        Me.Cursor = Cursors.AppStarting
        ' Cursor and status text are reset in the Finally block at the end of the read loop.
        Me.StatusBarPanel_Help.Text = "Loading Saved Quotes..."

        ' Grab quotes
        Const commandText As String = "SELECT " _
                                    & " quoteId, calculatorVersion, revisedDate, association, coinsurance, deductible, " _
                                    & "drCopay, effectiveDate, lifetimeMaximum, planId, ppoNetwork, rateGuarantee, rxBenefit, " _
                                    & "state, zip," _
                                    & " appAge, appDob, appRateUp, appSex, appTob, appType," _
                                    & " spsAge, spsDob, spsRateUp, spsSex, spsTob, spsType," _
                                    & " IIF(childQuote=0, 'No', 'Yes') As child_Quote, depCnt, depSex, depTob," _
                                    & " ci_salutation, ci_firstName, ci_middleInitial, ci_lastName, ci_address1, ci_address2," _
                                    & " ci_city, IIF((ci_phone_a <> '' AND ci_phone_b <> '' AND ci_phone_c <> ''), " _
                                    & "'(' & ci_phone_a & ') ' & ci_phone_b & '-' & ci_phone_c, '') As ci_phone, ci_email," _
                                    & " proposalCover, proposalQuote, proposalMemoFile, FORMAT(pdfSize*.001, '#,##0 KB') As pdf_Size" _
                                    & " FROM quote WHERE quoteId <> ?"
        ' OleDb parameters bind by position to the ?, so the name "@quoteId" is only a label.
        command = New OleDbCommand(commandText, Me.database1.connection)
        command.Parameters.Add("@quoteId", OleDbType.Integer).Value = excludeQuoteId

        Try
            reader1 = command.ExecuteReader()

        Catch ex As Exception
            Throw ex

        End Try

        ' Clear data
        Me.TableModel_Quote.Rows.Clear()
        ' The side panes are cleared too, so they do not keep showing a row that may no longer be
        ' listed.
        Me.TableModel_Benefit.Rows.Clear()
        Me.TableModel_Contact.Rows.Clear()

        Try
            If reader1.HasRows() Then

                Do While reader1.Read
                    index = 0
                    ' 29 slots: 0–13 quote and plan fields, 14–19 applicant, 20–25 spouse, 26–27
                    ' dependents, 28 calculator version.
                    quote = Me.BuildNewQuote(28)

                    ' Construct applicant name
                    applicant = reader1.GetString(reader1.GetOrdinal("ci_firstName")) & ", " & reader1.GetString(reader1.GetOrdinal("ci_lastName"))

                    ' GetString here needs non-null first, last and middle-initial fields; for
                    ' example, first "A", last "B", middle "C" gives "A, B C.". The Contact block
                    ' below reads the middle initial through Convert.ToString instead.
                    If Not reader1.GetString(reader1.GetOrdinal("ci_middleInitial")) = "" Then
                        applicant = applicant & " " & reader1.GetString(reader1.GetOrdinal("ci_middleInitial")) & "."
                    End If

                    ' Set Primary Quote Properties
                    quote(index) = reader1.GetInt32(reader1.GetOrdinal("quoteId")).ToString
                    index = index + 1
                    quote(index) = applicant
                    index = index + 1
                    quote(index) = reader1.GetString(reader1.GetOrdinal("state"))
                    index = index + 1
                    quote(index) = reader1.GetInt32(reader1.GetOrdinal("zip")).ToString
                    index = index + 1
                    quote(index) = reader1.GetDateTime(reader1.GetOrdinal("effectiveDate")).ToString("MM/dd/yyyy")
                    index = index + 1
                    ' Each reverseLookUp table is keyed by the stored code as a string, so numeric
                    ' columns are converted with ToString before the lookup.
                    quote(index) = Me.parameters.reverseLookUp("ppoNetwork").Item(reader1.GetString(reader1.GetOrdinal("ppoNetwork")))
                    index = index + 1
                    quote(index) = Me.parameters.reverseLookUp("planName").Item(reader1.GetInt32(reader1.GetOrdinal("planId")).ToString)
                    index = index + 1
                    quote(index) = Me.parameters.reverseLookUp("coinsurance").Item(reader1.GetString(reader1.GetOrdinal("coinsurance")))
                    index = index + 1
                    quote(index) = Me.parameters.reverseLookUp("deductible").Item(reader1.GetString(reader1.GetOrdinal("deductible")))
                    index = index + 1
                    ' lifetimeMaximum and rateGuarantee are byte columns, read with GetByte and
                    ' keyed by their decimal text.
                    quote(index) = Me.parameters.reverseLookUp("lifetimeMaximum").Item(reader1.GetByte(reader1.GetOrdinal("lifetimeMaximum")).ToString)
                    index = index + 1

                    ' Only plan ids 1, 2, 4 and 5 show a doctor copay from the lookup; every other
                    ' plan gets fixed text in slot 10.
                    If reader1.GetInt32(reader1.GetOrdinal("planId")) = 1 Or _
                       reader1.GetInt32(reader1.GetOrdinal("planId")) = 2 Or _
                       reader1.GetInt32(reader1.GetOrdinal("planId")) = 4 Or _
                       reader1.GetInt32(reader1.GetOrdinal("planId")) = 5 Then

                        quote(index) = Me.parameters.reverseLookUp("drCopay").Item(reader1.GetString(reader1.GetOrdinal("drCopay")))
                    Else
                        quote(index) = "Subject to deductible / coin."
                    End If

                    index = index + 1
                    quote(index) = Me.parameters.reverseLookUp("rateGuarantee").Item(reader1.GetByte(reader1.GetOrdinal("rateGuarantee")).ToString)
                    index = index + 1
                    quote(index) = Me.parameters.reverseLookUp("rxBenefit").Item(reader1.GetString(reader1.GetOrdinal("rxBenefit")))
                    index = index + 1

                    ' Set Child Quote Properties
                    quote(index) = reader1.GetString(reader1.GetOrdinal("child_Quote"))
                    index = index + 1

#Region " Applicant "
                    ' child_Quote comes from the query's IIF, so it is always "No" or "Yes". For
                    ' "Yes", slots 14–25 are skipped and keep their "-".
                    If reader1.GetString(reader1.GetOrdinal("child_Quote")) = "No" Then

                        ' Byte values stored into the String array become their decimal text.
                        quote(index) = reader1.GetByte(reader1.GetOrdinal("appAge"))
                        index = index + 1
                        quote(index) = reader1.GetDateTime(reader1.GetOrdinal("appDob")).ToString("MM/dd/yyyy")
                        index = index + 1
                        quote(index) = reader1.GetString(reader1.GetOrdinal("appSex"))
                        index = index + 1
                        quote(index) = reader1.GetString(reader1.GetOrdinal("appTob"))
                        index = index + 1
                        quote(index) = Me.parameters.reverseLookUp("type").Item(reader1.GetString(reader1.GetOrdinal("appType")))
                        index = index + 1
                        ' A rate-up of 25 shows as "25%".
                        quote(index) = reader1.GetByte(reader1.GetOrdinal("appRateUp")) & "%"
                        index = index + 1

#Region " Spouse "
                        ' Set Spouse Quote Properties

                        If Not reader1.GetString(reader1.GetOrdinal("spsSex")) = "-" Then

                            ' The spouse block only runs when spsSex is not "-". Otherwise slots
                            ' 20–25 are skipped, so index always reaches 26 before the dependent
                            ' fields.
                            quote(index) = reader1.GetByte(reader1.GetOrdinal("spsAge"))
                            index = index + 1
                            quote(index) = reader1.GetDateTime(reader1.GetOrdinal("spsDob")).ToString("MM/dd/yyyy")
                            index = index + 1
                            quote(index) = reader1.GetString(reader1.GetOrdinal("spsSex"))
                            index = index + 1
                            quote(index) = reader1.GetString(reader1.GetOrdinal("spsTob"))
                            index = index + 1
                            quote(index) = Me.parameters.reverseLookUp("type").Item(reader1.GetString(reader1.GetOrdinal("spsType")))
                            index = index + 1
                            quote(index) = reader1.GetByte(reader1.GetOrdinal("spsRateUp")) & "%"
                            index = index + 1
#End Region

                        Else
                            index = index + 6
                        End If

#End Region

                    Else
                        index = index + 12
                    End If

                    ' Set Dependent Properties
                    quote(index) = reader1.GetByte(reader1.GetOrdinal("depCnt"))
                    index = index + 1
                    quote(index) = reader1.GetString(reader1.GetOrdinal("depSex"))
                    index = index + 1

                    ' Set Calculator Properties
                    quote(index) = reader1.GetString(reader1.GetOrdinal("calculatorVersion"))
                    index = index + 1

#Region " Contact "
                    ' The state and zip values are taken from the same quote columns shown in the
                    ' grid. The other fields go through Convert.ToString so null columns become
                    ' empty strings.
                    code = 0
                    contact = New String(10) {}

                    contact(code) = Convert.ToString(reader1.GetValue(reader1.GetOrdinal("ci_salutation")))
                    code = code + 1
                    contact(code) = reader1.GetString(reader1.GetOrdinal("ci_firstName"))
                    code = code + 1
                    contact(code) = Convert.ToString(reader1.GetValue(reader1.GetOrdinal("ci_middleInitial")))
                    code = code + 1
                    contact(code) = reader1.GetString(reader1.GetOrdinal("ci_lastName"))
                    code = code + 1
                    contact(code) = Convert.ToString(reader1.GetValue(reader1.GetOrdinal("ci_address1")))
                    code = code + 1
                    contact(code) = Convert.ToString(reader1.GetValue(reader1.GetOrdinal("ci_address2")))
                    code = code + 1
                    contact(code) = Convert.ToString(reader1.GetValue(reader1.GetOrdinal("ci_city")))
                    code = code + 1
                    contact(code) = reader1.GetString(reader1.GetOrdinal("state"))
                    code = code + 1
                    contact(code) = reader1.GetInt32(reader1.GetOrdinal("zip")).ToString
                    code = code + 1
                    contact(code) = Convert.ToString(reader1.GetValue(reader1.GetOrdinal("ci_phone")))
                    code = code + 1
                    contact(code) = Convert.ToString(reader1.GetValue(reader1.GetOrdinal("ci_email")))
                    code = code + 1

#End Region

#Region " Benefits "

                    ' Initialize list collection
                    benefits = New ArrayList()

                    ' Create command object
                    Const commandText2 As String = "SELECT bc.benefit, bo.description FROM ((quote_options qo" _
                                & " INNER JOIN benefit_codes bc ON qo.benefit = bc.benefit_code)" _
                                & " INNER JOIN benefit_options bo ON qo.benefit = bo.benefit_code AND qo.benefit_value = bo.benefit_value)" _
                                & " WHERE quoteId = ?" _
                                & " ORDER BY bc.benefit"

                    ' A new command runs for each quote on database2. It joins quote_options to
                    ' benefit_codes for the benefit name and to benefit_options for the
                    ' description of the chosen value.
                    command = New OleDbCommand(commandText2, Me.database2.connection)
                    command.Parameters.Add("@quoteId", OleDbType.Integer).Value = reader1.GetInt32(reader1.GetOrdinal("quoteId"))

                    Try
                        reader2 = command.ExecuteReader

                    Catch ex As Exception
                        Throw ex

                    End Try

                    ' Fill results
                    If reader2.HasRows Then

                        Do While reader2.Read

                            ' Benefits whose name starts with "state" (case-sensitive) are kept
                            ' only when the parent's administrativeOverride is set; all other
                            ' benefits are always kept.
                            If reader2.GetString(0).StartsWith("state") Then
                                If Me.myParent.administrativeOverride Then
                                    benefits.Add(New Parameter(reader2.GetString(0), reader2.GetString(1)))
                                End If
                            Else
                                benefits.Add(New Parameter(reader2.GetString(0), reader2.GetString(1)))
                            End If
                        Loop

                    End If

                    ' Close connection
                    reader2.Close()

#End Region

#Region " Properties "
                    forms = New ArrayList
                    properties = New Hashtable
                    properties.Add("applicant", applicant)
                    ' Stored as Integer; every handler reads it back into an Integer quoteId.
                    properties.Add("quoteId", reader1.GetInt32(reader1.GetOrdinal("quoteId")))
                    properties.Add("revisedDate", reader1.GetDateTime(reader1.GetOrdinal("revisedDate")).ToString("MM/dd/yyyy"))
                    properties.Add("pdfSize", Convert.ToString(reader1.GetValue(reader1.GetOrdinal("pdf_Size"))))
                    properties.Add("proposalCover", Convert.ToString(reader1.GetValue(reader1.GetOrdinal("proposalCover"))))
                    properties.Add("proposalQuote", Convert.ToString(reader1.GetValue(reader1.GetOrdinal("proposalQuote"))))
                    properties.Add("proposalMemoFile", Convert.ToString(reader1.GetValue(reader1.GetOrdinal("proposalMemoFile"))))
                    ' forms is a new, empty list for each row.
                    properties.Add("proposalForms", forms)
#End Region

#Region " Add Quote to XPTable "
                    ' These three keys are what SelectionChanged_TableModel_Quote and the action
                    ' handlers read back from row.Tag.
                    hash1 = New Hashtable
                    hash1.Add("benefit", benefits)
                    hash1.Add("contact", contact)
                    hash1.Add("properties", properties)
                    row = New XPTable.Models.Row
                    ' The default marker is found by comparing slot 0's text with the registry's
                    ' DefaultQuote string. Cell 0 holds only the icon (image index 5), so the
                    ' quote data starts at column 1, which QuoteSaveDefault relies on.
                    If quote(0) = Me.myParent.registry.DefaultQuote Then
                        row.Cells.Add(New XPTable.Models.Cell("", Me.ImageList.Images(5)))
                    Else
                        row.Cells.Add(New XPTable.Models.Cell(""))
                    End If

                    For item = 0 To quote.Length - 1
                        row.Cells.Add(New XPTable.Models.Cell(quote(item)))
                    Next
                    row.Tag = hash1

                    ' Exit For adds the row once, at its first matching cell. A pattern such as
                    ' "." matches every row. An invalid pattern such as "(" makes Regex.IsMatch
                    ' throw, and the Finally block still closes the readers and resets the cursor.
                    If Not filter Is Nothing Then
                        For item = 0 To quote.Length - 1
                            If Regex.IsMatch(Convert.ToString(quote(item)), filter, RegexOptions.IgnoreCase) = True Then
                                Me.TableModel_Quote.Rows.Add(row)
                                Exit For
                            End If
                        Next

                    Else
                        Me.TableModel_Quote.Rows.Add(row)

                    End If

#End Region

                Loop

            End If

        Finally
            ' reader2 can still be open here only if an exception left the benefit loop early.
            If Not reader2 Is Nothing AndAlso Not reader2.IsClosed Then reader2.Close()

            ' Close connection
            reader1.Close()

            ' Reset Status Bar
            Me.Cursor = Cursors.Arrow
            Me.StatusBarPanel_Help.Text = "Ready"
        End Try

#End Region

    End Sub

    ''' <summary>
    ''' Drags the selected row's quoteId as a boxed Integer with the Copy effect, so a drop target
    ''' receives the id rather than the row.
    ''' </summary>
    Private Sub MouseDown_Table_Quote(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Table_Quote.MouseDown

#Region " Local Variables "
        Dim quoteId As Integer
#End Region

#Region " Check Selection "
        If Me.TableModel_Quote.Selections.SelectedItems.Length = 0 Then
            Exit Sub
        End If
#End Region

#Region " Start Drag-n-Drop for LeftButton Click "
        ' Only a first press starts a drag: the drag would take the second press of a double click,
        ' which opens the quote.
        If e.Button = MouseButtons.Left And e.Clicks = 1 Then

            ' Retrieve QuoteId
            quoteId = Me.TableModel_Quote.Selections.SelectedItems(0).Tag.Item("properties").Item("quoteId")

            ' Start drag-n-drop
            Me.Table_Quote.DoDragDrop(quoteId, DragDropEffects.Copy)
        End If
#End Region

    End Sub

    ''' <summary>
    ''' The confirmation text reads the applicant from the first selected row, which matches quoteId
    ''' because every caller takes the id from that same row. Failures are reported under error code
    ''' "124", and the cursor is restored on both paths.
    ''' </summary>
    Private Sub QuoteDelete(ByVal quoteId As Integer)

#Region " Local Variables "
        Dim result As DialogResult
#End Region

#Region " User Confirmation "
        result = System.Windows.Forms.MessageBox.Show("Are you sure you want to delete " & Me.TableModel_Quote.Selections.SelectedItems(0).Tag.Item("properties").Item("applicant") & " (Quote #" & quoteId & ") ?", "WelneTra - Confirm Quote Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

#End Region

#Region " Delete Sequence "
        If result = DialogResult.Yes Then
            Try
                Me.Cursor = Cursors.AppStarting

                ' Delete Saved Quote
                Me.myParent.quote.Delete(quoteId)

                ' Refresh Saved Quotes list
                Me.QuoteRefresh(quoteId)

                ' Reset the default quote if needed.
                If Me.registry.DefaultQuote = quoteId.ToString Then
                    Me.myParent.SetDefaultQuote(0)
                End If


            Catch ex As Exception
                Me.Cursor = Cursors.Arrow
                Me.ShowError("124", ex.Message)

            End Try
            Me.Cursor = Cursors.Arrow
        End If
#End Region

    End Sub

    ''' <summary>
    ''' Reloads through LoadSavedQuotes with the text box contents as the pattern; the filter
    ''' argument itself is not read.
    ''' </summary>
    Private Sub QuoteFilter(Optional ByVal filter As String = Nothing)

        Me.LoadSavedQuotes(0, Me.TextBox_Filter.Text)

    End Sub

    ''' <summary>
    ''' Opens the quote in the parent form through its QuoteOpen with False. A minimized parent is
    ''' restored before it is raised and focused, so the opened quote is visible.
    ''' </summary>
    Private Sub QuoteOpen(ByVal quoteId As Integer)
        ' Open quote
        Me.myParent.QuoteOpen(quoteId, False)

        ' Bring Parent to front.
        If Me.myParent.WindowState = FormWindowState.Minimized Then
            Me.myParent.WindowState = FormWindowState.Normal
        End If

        Me.myParent.BringToFront()
        Me.myParent.Focus()
    End Sub

    ''' <summary>
    ''' Always starts from a fresh preview dialog. If a live one exists, myQuote is closed and the
    ''' old dialog disposed first. The attachment file is loaded into the dialog and the browser's
    ''' print dialog is shown without displaying the preview window. Errors are reported under code
    ''' "230".
    ''' </summary>
    Private Sub QuotePrint(ByVal quoteId As Integer)

        ' Create new preview dialog
        If Me.previewDialog Is Nothing Then
            Me.previewDialog = New PreviewDialog(PreviewDialog.ViewerMode.Application)
            Me.AddOwnedForm(Me.previewDialog)

        ElseIf Me.previewDialog.IsDisposed Then
            Me.previewDialog = New PreviewDialog(PreviewDialog.ViewerMode.Application)
            Me.AddOwnedForm(Me.previewDialog)

        Else
            ' Closing myQuote before it is reopened below keeps only one quote open in it.
            Me.myQuote.Close()
            Me.previewDialog.Dispose()
            Me.previewDialog = New PreviewDialog(PreviewDialog.ViewerMode.Application)
            Me.AddOwnedForm(Me.previewDialog)

        End If

        Try
            Me.myQuote.Open(quoteId, False)
            Me.previewDialog.OpenFile(Me.myQuote.GetAttachment(Attachment.File), CType(Me.myQuote.GetAttachment(Attachment.Title), String), 0)
            Me.previewDialog.WebBrowser.ShowPrintDialog()

        Catch ex As Exception
            Me.ShowError("230", ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Like QuotePrint, but an existing dialog is also closed before disposal. When the attachment
    ''' file is missing on disk, the quote's cached file is shown instead, and the dialog is shown
    ''' modelessly.
    ''' </summary>
    Private Sub QuotePrintPreview(ByVal quoteId As Integer)

        ' Create new preview dialog
        If Me.previewDialog Is Nothing Then
            Me.previewDialog = New PreviewDialog(PreviewDialog.ViewerMode.Application)
            Me.AddOwnedForm(Me.previewDialog)

        ElseIf Me.previewDialog.IsDisposed Then
            Me.previewDialog = New PreviewDialog(PreviewDialog.ViewerMode.Application)
            Me.AddOwnedForm(Me.previewDialog)

        Else
            Me.myQuote.Close()
            Me.previewDialog.Close()
            Me.previewDialog.Dispose()
            Me.previewDialog = New PreviewDialog(PreviewDialog.ViewerMode.Application)
            Me.AddOwnedForm(Me.previewDialog)

        End If

        Try
            Me.myQuote.Open(quoteId, False)
            If IO.File.Exists(Me.myQuote.GetAttachment(Attachment.File)) Then
                Me.previewDialog.OpenFile(Me.myQuote.GetAttachment(Attachment.File), CType(Me.myQuote.GetAttachment(Attachment.Title), String), 0)
            Else
                Me.previewDialog.OpenFile(Me.myQuote.GetCachedFilename, Me.myQuote.GetAttachment(Attachment.Title), 0)
            End If
            Me.previewDialog.Show()
        Catch ex As Exception
            Me.ShowError("230", ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Reloads without a filter; the filter text box keeps its text.
    ''' </summary>
    Private Sub QuoteRefresh(Optional ByVal excludeQuoteId As Integer = 0)
        LoadSavedQuotes(excludeQuoteId)
    End Sub

    ''' <summary>
    ''' The parent stores the new default, then the icons are updated in place without reloading.
    ''' Column 1 holds the quoteId text, so "42" parsed by CDbl equals 42. Rows hidden by a filter
    ''' get the marker on the next load through the registry comparison.
    ''' </summary>
    Private Sub QuoteSaveDefault(ByVal quoteId As Integer)
        Dim row As XPTable.Models.Row

        ' Set Default Quote
        Me.myParent.SetDefaultQuote(quoteId)

        ' Set images
        For Each row In Me.TableModel_Quote.Rows

            ' Get the Saved Quotes xptable rows and set default quote based on quoteId.
            If CDbl(row.Cells(1).Text) = quoteId Then
                row.Cells(0).Image = Me.ImageList.Images(5)
            Else
                row.Cells(0).Image = Nothing
            End If

        Next
    End Sub

    ''' <summary>
    ''' Fills the benefit, contact and properties panes from the first selected row's Tag. When the
    ''' selection becomes empty, the panes keep their last contents.
    ''' </summary>
    Private Sub SelectionChanged_TableModel_Quote(ByVal sender As Object, ByVal e As XPTable.Events.SelectionEventArgs) Handles TableModel_Quote.SelectionChanged
        If Me.TableModel_Quote.Selections.SelectedItems.Length = 0 Then Exit Sub
        Me.LoadBenefit(e.TableModel.Selections.SelectedItems(0).Tag.Item("benefit"))
        Me.LoadContact(e.TableModel.Selections.SelectedItems(0).Tag.Item("contact"))
        Me.LoadProperties(e.TableModel.Selections.SelectedItems(0).Tag.Item("properties"))
    End Sub

    ''' <summary>
    ''' Looks up the code through Errors.GetError. Question and Information entries show their
    ''' message without the "Error Code" prefix; other icons get the code prefix. An unknown code
    ''' gets a generic error box. The exception text always follows after a blank line.
    ''' </summary>
    Private Sub ShowError(ByVal errorCode As String, ByVal exception As String)

        ' Local Variables
        Dim error_ As Hashtable

        ' Retrieve error information
        error_ = Me.errors.GetError(errorCode)

        ' Report the error
        If Not error_ Is Nothing Then
            If error_.Item("icon") = MessageBoxIcon.Question Or error_.Item("icon") = MessageBoxIcon.Information Then
                MessageBox.Show(error_.Item("message") & vbCrLf & vbCrLf & exception, error_.Item("caption"), CType(error_.Item("buttons"), MessageBoxButtons), CType(error_.Item("icon"), MessageBoxIcon))
            Else
                MessageBox.Show("Error Code " & errorCode & " - " & error_.Item("message") & vbCrLf & vbCrLf & exception, error_.Item("caption"), CType(error_.Item("buttons"), MessageBoxButtons), CType(error_.Item("icon"), MessageBoxIcon))
            End If
        Else
            MessageBox.Show("Error Code " & errorCode & " - Unknown Application Error" & vbCrLf & vbCrLf & exception, "Unknown Application Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub
#End Region

End Class
