Imports System.Drawing
Imports System.Windows.Forms
Imports XPTable.Models

''' <summary>
''' The proposal, saving and opening quotes, and My Saved Quotes, run from the main window's menus
''' and buttons on a Texas quote entered as a user enters it. Each test starts from the installed
''' (empty) Quotes database. File dialogs and message boxes are answered through Dialogs; mouse
''' clicks and drags on the table of saved quotes are real ones (xdotool), since a press there
''' starts a drag that only a release ends.
''' </summary>
Public Class ProposalTests

    ''' <summary>
    ''' Drives the main window through real menu, button and mouse input to check the proposal PDF,
    ''' saving and reopening quotes, the recent-quote and default-quote menus, and the My Saved
    ''' Quotes window. Run clears the registry and deletes the quotes database, then runs each test
    ''' body on the UI thread with a Dialogs object registered to answer every form that opens. A
    ''' test queues its file paths and button texts on that Dialogs before the click that opens the
    ''' dialog, because Answer takes them in order as each dialog appears. RowPoint, ClickRow and
    ''' DragOntoMain work out screen points on the saved-quotes table and hand them to xdotool.
    ''' Xdotool keeps pumping the UI thread while xdotool runs, so its mouse events are handled as
    ''' they arrive. The database and the saved PDFs share one folder under HOME, and NewPdf clears
    ''' a PDF's name before a save uses it.
    ''' </summary>
    Private Shared ReadOnly SavedQuotes As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "WelneTra", "My Saved Quotes")
    ''' <summary>
    ''' The cover letter file the proposal tests choose; each test copies a template over it with
    ''' overwrite on, so a file left by an earlier run does no harm.
    ''' </summary>
    Private Shared ReadOnly Letter As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "WelneTra", "My Cover Letters", "Thanks.rtf")
    ''' <summary>
    ''' The sentence the tests expect in the built PDF once this letter is chosen as the cover
    ''' letter.
    ''' </summary>
    Private Const LetterText As String = "Thank you for the opportunity to present this proposal."

    ''' <summary>
    ''' Answers, on the UI thread, each file dialog with the next path of Files (Cancel when none is
    ''' left) and each message box with the next button of Buttons (closed when none is left);
    ''' Messages keeps the message boxes' texts.
    ''' </summary>
    Private Class Dialogs
        ''' <summary>
        ''' First in, first out: each file dialog takes exactly one entry, so paths must be queued
        ''' before the click that opens the dialog.
        ''' </summary>
        Public ReadOnly Files As New Queue(Of String)
        ''' <summary>
        ''' Matched against button captions with the ampersands removed, so "Yes" presses
        ''' "&amp;Yes".
        ''' </summary>
        Public ReadOnly Buttons As New Queue(Of String)
        ''' <summary>
        ''' Every message box's text is recorded here, whether it was answered with a queued button
        ''' or simply closed, so tests can assert the exact prompts and their order.
        ''' </summary>
        Public ReadOnly Messages As New List(Of String)

        ''' <summary>
        ''' Forms are told apart by runtime type name alone; any other form, such as the preview or
        ''' My Saved Quotes, passes through unanswered.
        ''' </summary>
        Public Sub Answer(dialog As Form)
            If dialog.GetType().Name = "MessageBoxForm" Then
                Messages.Add(MainWindow.MessageText(dialog))
                ' With no button queued the box is closed without pressing anything, and its text
                ' is still recorded above.
                If Buttons.Count = 0 Then dialog.Close() Else Press(dialog, Buttons.Dequeue())
            ElseIf dialog.GetType().Name = "DialogForm" Then
                ' Cancel is pressed and the method returns before Dequeue, which would throw
                ' InvalidOperationException on an empty queue.
                If Files.Count = 0 Then Press(dialog, "Cancel") : Return
                ' Mono's file dialog: the second plain combo box holds the file name.
                Descendants(dialog).Where(Function(c) c.GetType() Is GetType(ComboBox)).ElementAt(1).Text = Files.Dequeue()
                ' The title picks the confirming button: a title starting with "Save" gets Save,
                ' and any other file dialog gets Open.
                Press(dialog, If(dialog.Text.StartsWith("Save"), "Save", "Open"))
            End If
        End Sub

        ''' <summary>
        ''' Searches every nested control, not only the dialog's direct children. First throws when
        ''' no button has that caption, which fails the test at the dialog rather than leaving it
        ''' open.
        ''' </summary>
        Private Shared Sub Press(dialog As Form, button As String)
            Descendants(dialog).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = button).PerformClick()
        End Sub

        ''' <summary>
        ''' Pre-order and depth-first: each control comes before its own children. The sequence is
        ''' lazy, so ElementAt(1) stops walking once it reaches the second combo box.
        ''' </summary>
        Private Shared Function Descendants(control As Control) As IEnumerable(Of Control)
            Return control.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Descendants(c)))
        End Function
    End Class

    ''' <summary>
    ''' Runs body on the UI thread with a fresh Quotes database and registry, answering dialogs.
    ''' </summary>
    Private Shared Sub Run(body As Action(Of Dialogs), Optional promptToSave As String = "0")
        ' Each test begins from a cleared registry. PromptToSaveQuote defaults to "0", and in this
        ' class only NewCloseAndExitAskToSaveTheQuote passes "1".
        MainWindow.ResetRegistry()
        MainWindow.SetValue("PromptToSaveQuote", promptToSave)
        ' Removing the database makes the first quote saved in a test number 1, which the titles
        ' and Id assertions rely on. File.Delete does nothing when the file is absent.
        File.Delete(Path.Combine(SavedQuotes, "WelneTra.Quotes.mdb"))
        MainWindow.Run(Sub()
                           Dim dialogs As New Dialogs
                           ' Taken before the body runs so the Finally block can tell whether the
                           ' mouse was moved and put it back.
                           Dim pointer As Point = Cursor.Position
                           ' Registered before the body runs, so every dialog the body opens is
                           ' answered, including the ones a modal call blocks on.
                           MainWindow.WhenShown(Of Form)(AddressOf dialogs.Answer)
                           Try
                               body(dialogs)
                           Finally
                               ' The mouse goes back: without a window manager, keys go to the window under it.
                               If Cursor.Position <> pointer Then Xdotool(String.Format("mousemove {0} {1}", pointer.X, pointer.Y))
                           End Try
                       End Sub)
    End Sub

    ''' <summary>
    ''' Zip 75001, a woman of 40 and her name, as the user types and picks them.
    ''' </summary>
    Private Shared Sub EnterQuote(main As WelneTra.Main, first As String, last As String)
        ' The zip is set and pumped first, so the events its change queued are handled before age,
        ' sex and name arrive.
        main.TextBox_Zip.Text = "75001"
        MainWindow.Pump()
        main.TextBox_BQ_AppAge.Text = "40"
        main.ComboBox_BQ_AppSex.SelectedValue = "F"
        main.TextBox_CI_FirstName.Text = first
        main.TextBox_CI_LastName.Text = last
        ' A final pump lets the repricing the last changes queued finish before the caller reads
        ' the tables.
        MainWindow.Pump()
    End Sub

    ''' <summary>
    ''' A menu item or button clicked, then the events it left pumped.
    ''' </summary>
    Private Shared Sub Click(item As Object)
        ' item is Object, so PerformClick binds late; one helper then serves menu items, buttons
        ' and radio buttons alike.
        item.PerformClick()
        MainWindow.Pump()
    End Sub

    Private Shared Function Premium(main As WelneTra.Main, description As String) As String
        ' Rows with four or fewer cells are skipped so Cells(4), the total column, always exists.
        ' First throws if no row has that label.
        Return main.TableModel_Quote.Rows.First(Function(row) row.Cells.Count > 4 AndAlso row.Cells(0).Text = description).Cells(4).Text
    End Function

    Private Shared Function QuoteTable(main As WelneTra.Main) As String
        ' Every cell of every row joined with "|": two snapshots are equal only when each cell's
        ' text matches in the same order.
        Return String.Join("|", main.TableModel_Quote.Rows.SelectMany(Function(row) Enumerable.Range(0, row.Cells.Count).Select(Function(i) row.Cells(i).Text)))
    End Function

    Private Shared Function NewPdf(name As String) As String
        ' The old file is deleted so a later File.Exists or PdfText sees only what this run's save
        ' wrote.
        Dim file As String = Path.Combine(SavedQuotes, name)
        IO.File.Delete(file)
        Return file
    End Function

    ''' <summary>
    ''' Runs xdotool while the UI thread keeps handling the mouse events it makes.
    ''' </summary>
    Private Shared Sub Xdotool(arguments As String)
        ' UseShellExecute is off so xdotool is started directly with these arguments. The process
        ' object is disposed when the Using block ends, whether or not xdotool exited within the
        ' deadline.
        Using xdotool As Diagnostics.Process = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("xdotool", arguments) With {.UseShellExecute = False})
            Dim deadline As DateTime = DateTime.Now.AddSeconds(30)
            ' Waiting with WaitForExit would block this UI thread, leaving the clicks and drags
            ' xdotool makes unhandled until it finished. Polling with a pump lets them be handled
            ' as they arrive, and the 30-second deadline bounds the wait.
            Do Until xdotool.HasExited OrElse DateTime.Now > deadline
                MainWindow.Pump()
            Loop
        End Using
        ' One more pump after xdotool ends, so the events from its last actions are handled before
        ' the caller asserts.
        MainWindow.Pump(20)
    End Sub

    ''' <summary>
    ''' My Saved Quotes moved below the main window's upper part, and the screen point of a row of
    ''' its table.
    ''' </summary>
    Private Shared Function RowPoint(main As WelneTra.Main, list As WelneTra.MySavedQuotes, row As Integer) As Point
        ' Both windows are put at fixed screen positions so the table's rows land at known
        ' coordinates. The list sits at y 330, below the main window's upper part.
        main.Location = New Point(0, 0)
        list.Location = New Point(0, 330)
        ' As a window manager raises the window a click lands on.
        list.BringToFront()
        MainWindow.Pump()
        Dim table As Table = list.Table_Quote
        ' The y coordinate is the header height plus 6, then whole rows of at least 18 pixels,
        ' plus 9 to land inside the row. With HeaderFont and Font both 13 high, a row is Max(17,
        ' 18) = 18, so row 0 is at 13 + 6 + 9 = 28 and row 1 at 46. PointToScreen turns these into
        ' screen coordinates.
        Return table.PointToScreen(New Point(100, table.HeaderFont.Height + 6 + row * Math.Max(table.Font.Height + 4, 18) + 9))
    End Function

    Private Shared Sub ClickRow(main As WelneTra.Main, list As WelneTra.MySavedQuotes, row As Integer, Optional clicks As Integer = 1)
        Dim point As Point = RowPoint(main, list, row)
        ' Button 1 is the left button. A clicks value of 2 repeats the click after 80 ms, which
        ' the table takes as a double click.
        Xdotool(String.Format("mousemove {0} {1} click --repeat {2} --delay 80 1", point.X, point.Y, clicks))
    End Sub

    ''' <summary>
    ''' Drags the first saved quote onto the main window's start page and, once the menu the drop
    ''' opens is up, clicks its entry at index choice (Open, Copy).
    ''' </summary>
    Private Shared Sub DragOntoMain(main As WelneTra.Main, list As WelneTra.MySavedQuotes, choice As Integer)
        ' Row 0 is the first saved quote, and RowPoint also moves both windows into place before
        ' the drag.
        Dim source As Point = RowPoint(main, list, 0)
        ' A point inside the start page's inactive panel, which is visible when no quote is open.
        Dim target As Point = main.Panel_Workspace_Inactive.PointToScreen(New Point(300, 100))
        ' The Popup handler runs on the UI thread while the menu is up, so it only starts a second
        ' xdotool and does not wait. Dispose releases the handle but does not stop that process.
        ' Its offset is 8 + choice × 20 pixels down: 8 for Open (choice 0) and 28 for Copy (choice
        ' 1).
        Dim pick As EventHandler = Sub() Diagnostics.Process.Start("xdotool", "sleep 0.3 mousemove_relative 20 " & (8 + choice * 20) & " click 1").Dispose()
        ' Attached only for this one drag, so later menus are left alone.
        AddHandler main.ContextMenu_DragDrop.Popup, pick
        ' The press, a stop at the midpoint (integer division), the target and the release are
        ' spaced 0.2 s apart, so the table sees real movement with the button held before the
        ' drop.
        Xdotool(String.Format("mousemove {0} {1} sleep 0.2 mousedown 1 sleep 0.2 mousemove {2} {3} sleep 0.2 mousemove {4} {5} sleep 0.2 mouseup 1",
                              source.X, source.Y, (source.X + target.X) \ 2, (source.Y + target.Y) \ 2, target.X, target.Y))
        ' Removed so a later drop does not set off another queued click.
        RemoveHandler main.ContextMenu_DragDrop.Popup, pick
    End Sub

    <Fact>
    Public Sub PreviewJoinsTheCoverLetterTheQuoteAndTheSelectedPlans()
        Run(Sub(dialogs)
                Dim main As WelneTra.Main = MainWindow.Open()
                ' The template is copied over the letter file, so the cover-letter dialog opened
                ' below has a real file to pick.
                File.Copy(MainWindow.InstallPath & "Documents/Templates/CoverCustom.rtf", Letter, True)
                EnterQuote(main, "Jane", "Doe")
                ' Plan name and premiums are read from the Single Plan table before the matrix
                ' selection changes, so they can be looked for in the PDF afterwards.
                Dim plan As String = main.ComboBox_PD_Plan.Text
                Dim total As String = Premium(main, "Total Monthly Premium")
                Dim firstMonth As String = Premium(main, "1st Month's Total Remittance")
                main.TabControl_QMA.SelectedIndex = 1
                ' Everything is unselected first, so the one row checked next is the only matrix
                ' plan the proposal may include, as the 70% and HSA Saver asserts check.
                Click(main.ContextMenu_Matrix_SelectNone)
                Dim copay80 As Row = main.TableModel_Matrix.Rows.First(Function(row) row.Cells(1).Text = "PPO Copay")
                copay80.Cells(0).Checked = True
                main.TabControl_QMA.SelectedIndex = 2
                MainWindow.Pump()
                ' Queued before the radio-button clicks; the file dialog one of them opens takes
                ' this path.
                dialogs.Files.Enqueue(Letter)
                Click(main.RadioButton_Cover2)
                Click(main.RadioButton_Quote3)
                Click(main.Button_PO_PreviewProposal)

                Assert.Single(Application.OpenForms.OfType(Of WelneTra.PreviewDialog)())
                ' GetTempPath ends with a separator while GetDirectoryName drops it, so "/" is
                ' added back before comparing.
                Assert.Equal(Path.GetTempPath(), Path.GetDirectoryName(main.quote.GetCachedFilename) & "/")
                Dim text As String = MainWindow.PdfText(main.quote.GetCachedFilename)
                Assert.Contains("Dear Jane Doe,", text)
                Assert.Contains(LetterText, text)
                Assert.Contains(plan, text)
                Assert.Contains(total, text)
                Assert.Contains(firstMonth, text)
                Assert.Contains("$1,000 / 80%", text)
                Assert.Contains("$" & copay80.Cells(3).Text, text)
                Assert.DoesNotContain("$1,000 / 70%", text)
                Assert.DoesNotContain("HSA Saver", text)
                ' The preview must come up without any message box.
                Assert.Empty(dialogs.Messages)

                ' The preview left open is disposed with the main window at the exit.
                Dim preview As WelneTra.PreviewDialog = Application.OpenForms.OfType(Of WelneTra.PreviewDialog).Single()
                ' Queued for the one message box the exit shows; Answer presses No on it.
                dialogs.Buttons.Enqueue("No")
                Click(main.MenuItem_File_Exit)
                Assert.True(preview.IsDisposed)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheDefaultProposalSettingsComeBackAtTheNextStart()
        Run(Sub(dialogs)
                Dim main As WelneTra.Main = MainWindow.Open()
                File.Copy(MainWindow.InstallPath & "Documents/Templates/CoverCustom.rtf", Letter, True)
                main.TabControl_QMA.SelectedIndex = 2
                MainWindow.Pump()
                dialogs.Files.Enqueue(Letter)
                Click(main.RadioButton_Cover2)
                Click(main.RadioButton_Quote2)
                ' The settings are kept across windows within one test, since the registry is
                ' cleared only when Run starts.
                Click(main.Button_PO_SaveAsDefault)
                dialogs.Buttons.Enqueue("No")
                Click(main.MenuItem_File_Exit)
                Assert.True(main.IsDisposed)

                ' A second main window in the same Run, which reads back the settings the first
                ' one saved.
                main = MainWindow.Open()
                Assert.True(main.RadioButton_Cover2.Checked)
                Assert.True(main.RadioButton_Quote2.Checked)
                EnterQuote(main, "Jane", "Doe")
                main.TabControl_QMA.SelectedIndex = 2
                Click(main.Button_PO_PreviewProposal)
                ' No button is queued, so this save prompt is closed without an answer and only
                ' its text is recorded.
                Assert.Equal({"Do you want to save the current quote?"}, dialogs.Messages)
                Dim text As String = MainWindow.PdfText(main.quote.GetCachedFilename)
                Assert.Contains(LetterText, text)
                Assert.Contains("PPO Copay", text)
                Assert.DoesNotContain("1st Month's Total Remittance", text)
                ' Printing builds the proposal again, with the same letter.
                Click(main.MenuItem_File_Print)
                Assert.Contains(LetterText, MainWindow.PdfText(main.quote.GetCachedFilename))
            End Sub)
    End Sub

    <Fact>
    Public Sub ASavedQuoteOpensAsItsPdfAndEditsAsTheSameQuote()
        Run(Sub(dialogs)
                Dim main As WelneTra.Main = MainWindow.Open()
                EnterQuote(main, "Jane", "Doe")
                main.ComboBox_OB_SupplementalAccident.SelectedValue = "1"
                MainWindow.Pump()
                Dim table As String = QuoteTable(main)
                Assert.Contains("Supplemental Accident", table)
                Dim pdf As String = NewPdf("Jane.pdf")
                dialogs.Files.Enqueue(pdf)
                Click(main.MenuItem_File_Save)
                ' The title carries the applicant as "Last, First" and the quote number in
                ' brackets, here 1 because Run deleted the database.
                Assert.Equal("WelneTra - Zensanix Life and Health - Doe, Jane (1)", main.Text)
                Dim text As String = MainWindow.PdfText(pdf)
                Assert.Contains("Jane Doe", text)
                Assert.Contains(Premium(main, "1st Month's Total Remittance"), text)
                Click(main.MenuItem_File_Close)

                Dim views As New List(Of View)
                Dim entries As New List(Of String)
                ' The handler switches the list view through each of its three views, records the
                ' entries, then opens the first one. opened records each time this dialog was
                ' shown.
                Dim opened = MainWindow.WhenShown(Of WelneTra.OpenQuoteDialog)(
                    Sub(dialog)
                        For Each view As MenuItem In {dialog.MenuItem_Details, dialog.MenuItem_Icons, dialog.MenuItem_List}
                            view.PerformClick()
                            views.Add(dialog.ListView.View)
                        Next
                        entries.AddRange(dialog.ListView.Items.Cast(Of ListViewItem).Select(Function(item) item.Text))
                        dialog.ListView.Items(0).Selected = True
                        dialog.Button_Open.PerformClick()
                    End Sub)
                Click(main.MenuItem_File_Open)
                ' The Open dialog must have been shown exactly once for this one menu click.
                Assert.Equal(1, opened.Count)
                Assert.Equal(New View() {View.Details, View.LargeIcon, View.List}, views.ToArray())
                Assert.Equal({"Doe, Jane (Quote #1)"}, entries)
                Assert.True(main.Panel_Workspace_PDFViewer.Visible)
                ' The opened quote shows the very PDF bytes that were saved.
                Assert.Equal(File.ReadAllBytes(pdf), File.ReadAllBytes(main.quote.GetCachedFilename))

                Click(main.Button_Edit_Quote)
                Assert.True(main.Panel_Workspace_Active.Visible)
                Assert.Equal("Jane", main.TextBox_CI_FirstName.Text)
                Assert.Equal("40", main.TextBox_BQ_AppAge.Text)
                ' The whole table snapshot, including the Supplemental Accident row, must come
                ' back unchanged after editing.
                Assert.Equal(table, QuoteTable(main))
                Assert.Empty(dialogs.Messages)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheRecentQuotesAndTheDefaultQuoteSurviveARestart()
        Run(Sub(dialogs)
                Dim main As WelneTra.Main = MainWindow.Open()
                EnterQuote(main, "Jane", "Doe")
                dialogs.Files.Enqueue(NewPdf("Default.pdf"))
                Click(main.MenuItem_File_SaveAsDefault)
                ' Kept before the exit so it can be checked that the cached PDF is removed when
                ' the window closes.
                Dim cached As String = main.quote.GetCachedFilename
                Assert.True(File.Exists(cached))
                Click(main.MenuItem_File_Exit)
                Assert.True(main.IsDisposed)
                Assert.False(File.Exists(cached))

                main = MainWindow.Open()
                ' The entry carries a mnemonic, the quote number in brackets and the applicant as
                ' "Last, First".
                Assert.Equal("&1 [1] Doe, Jane", main.MenuItem_File_MRU1.Text)
                Click(main.MenuItem_File_MRU1)
                Assert.True(main.Panel_Workspace_PDFViewer.Visible)
                ' The recent entry reopens quote 1, the one saved as the default.
                Assert.Equal(1, main.quote.Id)
                Click(main.MenuItem_File_Close)
                Assert.True(main.Panel_Workspace_Inactive.Visible)
                Click(main.MenuItem_File_OpenDefault)
                Assert.True(main.Panel_Workspace_Active.Visible)
                Assert.Equal("Jane", main.TextBox_CI_FirstName.Text)
                Assert.Empty(dialogs.Messages)
            End Sub)
    End Sub

    <Fact>
    Public Sub NewCloseAndExitAskToSaveTheQuote()
        Run(Sub(dialogs)
                Dim main As WelneTra.Main = MainWindow.Open()
                EnterQuote(main, "Jane", "Doe")
                ' Cancel on the save prompt must leave the entered quote in place, as the next
                ' assert checks.
                dialogs.Buttons.Enqueue("Cancel")
                Click(main.MenuItem_File_New)
                Assert.Equal("Doe, Jane", main.quote.GetApplicant)
                Dim pdf As String = NewPdf("Prompted.pdf")
                ' Yes saves the quote, and that save's file dialog takes the PDF path queued next.
                dialogs.Buttons.Enqueue("Yes")
                dialogs.Files.Enqueue(pdf)
                Click(main.MenuItem_File_Close)
                Assert.True(main.Panel_Workspace_Inactive.Visible)
                Assert.True(File.Exists(pdf))

                Click(main.MenuItem_File_MRU1)
                Click(main.Button_Edit_Quote)
                ' Changing the age after reopening makes the quote changed, so the exit asks about
                ' saving the changes, and No discards them.
                main.TextBox_BQ_AppAge.Text = "41"
                dialogs.Buttons.Enqueue("No")
                Click(main.MenuItem_File_Exit)
                Assert.True(main.IsDisposed)
                ' Two plain save prompts, one for New and one for Close, then the changes prompt
                ' that names the saved quote.
                Assert.Equal({"Do you want to save the current quote?", "Do you want to save the current quote?", "Do you want to save the changes to Doe, Jane (1)?"}, dialogs.Messages)
            End Sub, "1")
    End Sub

    <Fact>
    Public Sub EditingWarnsOfAnExpiredQuoteAndOfAnOlderCalculator()
        Run(Sub(dialogs)
                Dim main As WelneTra.Main = MainWindow.Open()
                EnterQuote(main, "Jane", "Doe")
                ' The earliest date offered, the 1st of last month.
                main.ComboBox_EffectiveDate.SelectedIndex = 0
                dialogs.Files.Enqueue(NewPdf("Expired.pdf"))
                Click(main.MenuItem_File_Save)
                Click(main.MenuItem_File_New)
                EnterQuote(main, "John", "Roe")
                dialogs.Files.Enqueue(NewPdf("Older.pdf"))
                Click(main.MenuItem_File_Save)
                Click(main.MenuItem_File_Close)
                ' Quote 2 as an older calculator saved it (the Quotes database is a SQLite file).
                Using sqlite As Diagnostics.Process = Diagnostics.Process.Start("sqlite3", """" & Path.Combine(SavedQuotes, "WelneTra.Quotes.mdb") & """ ""UPDATE quote SET calculatorVersion = '4.1.2.0' WHERE quoteId = 2""")
                    sqlite.WaitForExit()
                    Assert.Equal(0, sqlite.ExitCode)
                End Using

                ' The recent list is newest first: after John's save, Jane is second. Once Jane is
                ' opened she becomes first, so John is second.
                Assert.Equal("&2 [1] Doe, Jane", main.MenuItem_File_MRU2.Text)
                Click(main.MenuItem_File_MRU2)
                Click(main.Button_Edit_Quote)
                Assert.Equal("&2 [2] Roe, John", main.MenuItem_File_MRU2.Text)
                Click(main.MenuItem_File_MRU2)
                Click(main.Button_Edit_Quote)
                ' Editing Jane raises the expired warning and editing John raises the
                ' calculator-version warning, in that order.
                Assert.Equal(2, dialogs.Messages.Count)
                Assert.Contains("The current quote has expired.", dialogs.Messages(0))
                Assert.Contains("calculated with a previous version of the calculator", dialogs.Messages(1))
            End Sub)
    End Sub

    <Fact>
    Public Sub MySavedQuotesListsFiltersPreviewsMarksTheDefaultAndDeletes()
        Run(Sub(dialogs)
                Dim main As WelneTra.Main = MainWindow.Open()
                Click(main.MenuItem_Tools_MySavedQuotes)
                Dim list As WelneTra.MySavedQuotes = Application.OpenForms.OfType(Of WelneTra.MySavedQuotes).Single()
                ' The list starts empty because Run deleted the database.
                Assert.Equal(0, list.TableModel_Quote.Rows.Count)
                EnterQuote(main, "Jane", "Doe")
                dialogs.Files.Enqueue(NewPdf("Jane.pdf"))
                Click(main.MenuItem_File_Save)
                main.TextBox_CI_FirstName.Text = "John"
                main.TextBox_CI_LastName.Text = "Roe"
                dialogs.Files.Enqueue(NewPdf("John.pdf"))
                ' Save As creates quote 2 rather than overwriting quote 1.
                Click(main.MenuItem_File_SaveAs)
                Assert.Equal(2, main.quote.Id)
                ' The list is refreshed explicitly before its rows are read.
                Click(list.MenuItem_View_Refresh)
                Assert.Equal({"1", "2"}, list.TableModel_Quote.Rows.Select(Function(row) row.Cells(1).Text))

                ' A real click on row 0 selects Jane, filling the contact table and the
                ' selected-quote box.
                ClickRow(main, list, 0)
                Assert.Equal("Jane", list.TableModel_Contact.Rows.First(Function(row) row.Cells(0).Text = "First Name").Cells(1).Text)
                Assert.Equal("Quote", list.TextBox_Selected_Quote.Text)
                ' Lowercase "roe" matches Roe, so the filter ignores case, as the row assert below
                ' shows.
                list.TextBox_Filter.Text = "roe"
                Click(list.Button_Filter_Apply)
                Assert.Equal({"2"}, list.TableModel_Quote.Rows.Select(Function(row) row.Cells(1).Text))
                Click(list.Button_Filter_ShowAll)
                Assert.Equal(2, list.TableModel_Quote.Rows.Count)

                ClickRow(main, list, 0)
                Click(list.MenuItem_File_SaveAsDefault)
                ' The expected text, trailing space included, is compared exactly.
                Assert.Equal("Open Default (&Quote #1) ", main.MenuItem_File_OpenDefault.Text)
                ' The default quote's row shows an image in its first cell.
                Assert.NotNull(list.TableModel_Quote.Rows(0).Cells(0).Image)
                Click(list.MenuItem_File_PrintPreview)
                Dim preview As WelneTra.PreviewDialog = Application.OpenForms.OfType(Of WelneTra.PreviewDialog).Single()
                Assert.Equal("WelneTra - Preview - Doe, Jane (1)", preview.Text)
                preview.Close()

                ' Quote 2 opened from the list (a double click) cannot be deleted; quote 1, the default, can.
                ClickRow(main, list, 1, 2)
                Assert.Equal(2, main.quote.Id)
                ' Yes confirms the delete, and OK dismisses the refusal that follows because quote
                ' 2 is open.
                dialogs.Buttons.Enqueue("Yes")
                dialogs.Buttons.Enqueue("OK")
                Click(list.MenuItem_Edit_Delete)
                Assert.Equal(2, list.TableModel_Quote.Rows.Count)
                ClickRow(main, list, 0)
                dialogs.Buttons.Enqueue("Yes")
                Click(list.MenuItem_Edit_Delete)
                Assert.Equal({"2"}, list.TableModel_Quote.Rows.Select(Function(row) row.Cells(1).Text))
                ' Quote 1 is gone from the database, not only from the list, and Open Default is
                ' disabled since the default was deleted.
                Assert.False(WelneTra.Quote.Exists("1"))
                Assert.False(main.MenuItem_File_OpenDefault.Enabled)
                ' Three boxes in all: the first confirmation, the refusal at index 1, and the
                ' second confirmation.
                Assert.Equal(3, dialogs.Messages.Count)
                Assert.Contains("Unable to delete currently open quote.", dialogs.Messages(1))

                ' My Saved Quotes and its preview, left open, are disposed with the main window at the exit.
                ClickRow(main, list, 0)
                Click(list.MenuItem_File_PrintPreview)
                preview = Application.OpenForms.OfType(Of WelneTra.PreviewDialog).Single()
                Click(main.MenuItem_File_Exit)
                Assert.True(list.IsDisposed)
                Assert.True(preview.IsDisposed)
            End Sub)
    End Sub

    <Fact>
    Public Sub ASavedQuoteDraggedOntoTheWindowOpensOrIsCopied()
        Run(Sub(dialogs)
                Dim main As WelneTra.Main = MainWindow.Open()
                EnterQuote(main, "Jane", "Doe")
                dialogs.Files.Enqueue(NewPdf("Dragged.pdf"))
                Click(main.MenuItem_File_Save)
                Click(main.MenuItem_File_Close)
                Click(main.MenuItem_Tools_MySavedQuotes)
                Dim list As WelneTra.MySavedQuotes = Application.OpenForms.OfType(Of WelneTra.MySavedQuotes).Single()

                ' Choice 0 is Open: the dragged quote opens in the PDF viewer as quote 1.
                DragOntoMain(main, list, 0)
                Assert.True(main.Panel_Workspace_PDFViewer.Visible)
                Assert.Equal(1, main.quote.Id)
                Click(main.MenuItem_File_Close)
                ' Choice 1 is Copy: the result is a new quote that keeps the zip and leaves the
                ' first name empty.
                DragOntoMain(main, list, 1)
                Assert.True(main.Panel_Workspace_Active.Visible)
                Assert.True(main.quote.IsNew)
                Assert.Equal("75001", main.TextBox_Zip.Text)
                Assert.Equal("", main.TextBox_CI_FirstName.Text)
                Assert.Empty(dialogs.Messages)
            End Sub)
    End Sub
End Class
