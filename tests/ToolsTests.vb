Imports System.Net
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' The Tools and Help windows as a user runs them from the main window's menus: Document Library,
''' My Cover Letters, Registration, About with System Details, the Options and Check for Updates.
''' File dialogs are answered by typing a path into Mono's dialog and pressing its Open/Save
''' button; the update list and update file come from a local HttpListener.
''' </summary>
Public Class ToolsTests

    ''' <summary>
    ''' These flags reach the private instance fields that the file-dialog and document-library
    ''' helpers read by reflection.
    ''' </summary>
    Private Shared ReadOnly Instance As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>Answers the file dialogs that open with the paths in turn; what is left was not asked for.</summary>
    Private Shared Sub AnswerFiles(paths As Queue(Of String))
        ' The variable is declared before WhenShown is called so that the handler can refer to the
        ' object WhenShown returns.
        Dim answering As MainWindow.Timers = Nothing
        answering = MainWindow.WhenShown(Of Form)(
            Sub(form)
                ' Mono shows a file dialog as a form whose type is named DialogForm; any other
                ' form that opens is left alone.
                If form.GetType().Name <> "DialogForm" Then Return
                ' The form's private owner field holds the FileDialog itself; its private combo
                ' box and Open/Save button are then read through GetType(FileDialog).
                Dim dialog As Object = form.GetType().GetField("owner", Instance).GetValue(form)
                ' Dequeue throws InvalidOperationException on an empty queue, so a file dialog the
                ' test did not expect makes the test fail.
                CType(GetType(FileDialog).GetField("fileNameComboBox", Instance).GetValue(dialog), ComboBox).Text = paths.Dequeue()
                If paths.Count = 0 Then Dim answered As Integer = answering.Count
                ' Pressing the dialog's own button accepts the typed path exactly as a user's
                ' click would.
                CType(GetType(FileDialog).GetField("openSaveButton", Instance).GetValue(dialog), Button).PerformClick()
            End Sub)
    End Sub

    ''' <summary>Serves files (path → content) from 127.0.0.1 on a free port, streamed without a length.</summary>
    Private Shared Function Serve(files As Dictionary(Of String, String), ByRef prefix As String) As HttpListener
        ' HttpListener needs each prefix to end in "/"; the port comes from FreePort.
        prefix = "http://127.0.0.1:" & MainWindow.FreePort() & "/"
        Dim server As New HttpListener()
        server.Prefixes.Add(prefix)
        server.Start()
        ' The accept loop runs on a pool task because GetContext blocks until a request arrives.
        Threading.Tasks.Task.Run(Sub()
                                     Do
                                         Dim context As HttpListenerContext
                                         Try
                                             context = server.GetContext()
                                         Catch
                                             ' Once the listener is stopped, GetContext throws,
                                             ' and this Return ends the task; calling server.Stop
                                             ' is how each test shuts the loop down.
                                             Return
                                         End Try
                                         Dim content As String = Nothing
                                         ' AbsolutePath is the request path without host or query,
                                         ' so a key such as "/list.xml" has to match it exactly.
                                         If files.TryGetValue(context.Request.Url.AbsolutePath, content) Then
                                             Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes(content)
                                             ' The body is the UTF-8 bytes of the content; for the
                                             ' 5000 "u" characters used by the update test, that
                                             ' is 5000 bytes.
                                             context.Response.OutputStream.Write(bytes, 0, bytes.Length)
                                         Else
                                             ' Any other path gets a 404 with an empty body, which
                                             ' the program sees as a failed download.
                                             context.Response.StatusCode = 404
                                         End If
                                         ' Close ends the response, so the client sees the end of
                                         ' the stream.
                                         context.Response.Close()
                                     Loop
                                 End Sub)
        Return server
    End Function

    ''' <summary>
    ''' Each argument is "version|url": "4.2.0|" plus a URL becomes one Version element with
    ''' AvailableVersion 4.2.0, that URL as ApplicationURL, and "Notes 4.2.0" as ReleaseNotes, which
    ''' the update dialog test then checks.
    ''' </summary>
    Private Shared Function UpdateList(ParamArray versions() As String) As String
        Return "<?xml version=""1.0""?><WelneTra><Versions>" & String.Concat(versions.Select(
            Function(v) "<Version><AvailableVersion>" & v.Split("|"c)(0) & "</AvailableVersion><ApplicationURL>" & v.Split("|"c)(1) &
                        "</ApplicationURL><ReleaseNotes>Notes " & v.Split("|"c)(0) & "</ReleaseNotes></Version>")) & "</Versions></WelneTra>"
    End Function

    Private Shared Function Documents(library As WelneTra.DocumentLibrary) As String()
        ' Only the documents two levels below the first root node are collected (root, then
        ' category, then document); they are sorted by name so the assertions do not depend on
        ' tree order.
        Return library.TreeView.Nodes(0).Nodes.Cast(Of TreeNode).SelectMany(Function(category) category.Nodes.Cast(Of TreeNode)).Select(Function(node) node.Text).OrderBy(Function(name) name).ToArray()
    End Function

    ''' <summary>The file the library last handed its viewer (Mono's WebBrowser keeps no URL).</summary>
    Private Shared Function Shown(library As WelneTra.DocumentLibrary) As String
        ' currentDocument is a private string array; element 1 holds the file path the library
        ' last gave its viewer.
        Return CStr(CType(GetType(WelneTra.DocumentLibrary).GetField("currentDocument", Instance).GetValue(library), String())(1))
    End Function

    <Fact>
    Public Sub TheDocumentLibraryStartsAtTheAgentsStateAndFiltersByPlanTypeAndState()
        MainWindow.ResetRegistry()
        MainWindow.Run(Sub()
                           Dim main As WelneTra.Main = MainWindow.Open()
                           ' Opens the rates database in the saved-quotes folder, so the test can
                           ' add rows to the library table that the window then reads.
                           Dim rates As New WelneTra.Database(main.registry.SavedQuotesPath, WelneTra.Database.ConnectionType.Rates)
                           ' The stand-in's OleDbCommand, named through its connection (System.Data has one too).
                           Dim run = Sub(sql As String) CallByName(Activator.CreateInstance(rates.connection.GetType().Assembly.GetType("System.Data.OleDb.OleDbCommand"), sql, rates.connection), "ExecuteNonQuery", CallType.Method)
                           ' Adds documents 8 and 9, one tied to CO and one to TX, so that the
                           ' state filter has something to tell apart.
                           run("INSERT INTO rates_document_library VALUES (8, 2, 'Colorado Supplement', 'CO', 'Application.pdf', 'CO', 1, 0, 1, 0), (9, 2, 'Texas Supplement', 'TX', 'Application.pdf', 'TX', 1, 0, 1, 0)")
                           Try
                               main.MenuItem_Tools_DocumentLibrary.PerformClick()
                               Dim library As WelneTra.DocumentLibrary = Application.OpenForms.OfType(Of WelneTra.DocumentLibrary).Single()
                               ' The library opens at the agent's registered state, CO.
                               Assert.Equal("CO", library.ComboBox_State.SelectedValue)
                               ' Under CO, the Colorado supplement appears beside the three
                               ' documents not tied to a state, and the Texas one does not.
                               Assert.Equal({"Application", "Colorado Supplement", "HSA Brochure", "PPO Brochure"}, Documents(library))
                               library.ComboBox_PlanTypeId.SelectedValue = "1"
                               ' Plan type 1 leaves only the HSA brochure.
                               Assert.Equal({"HSA Brochure"}, Documents(library))
                               library.ComboBox_PlanTypeId.SelectedValue = "All"
                               library.ComboBox_State.SelectedValue = "TX"
                               Assert.Equal({"Application", "HSA Brochure", "PPO Brochure", "Texas Supplement"}, Documents(library))
                               library.ComboBox_State.SelectedValue = "All"
                               ' With every state shown, there are the three shared documents plus
                               ' both supplements: five names.
                               Assert.Equal(5, Documents(library).Length)
                               ' Two states' documents of one name share one entry when every state is shown.
                               run("UPDATE rates_document_library SET name = 'State Supplement' WHERE documentId IN (8, 9)")
                               ' Switching to TX and back to All reloads the list, so the renamed
                               ' rows are read again and merge into one entry, leaving four names.
                               library.ComboBox_State.SelectedValue = "TX"
                               library.ComboBox_State.SelectedValue = "All"
                               Assert.Equal({"Application", "HSA Brochure", "PPO Brochure", "State Supplement"}, Documents(library))
                           Finally
                               ' The added rows are removed in Finally, so other tests see the
                               ' library table as it was.
                               run("DELETE FROM rates_document_library WHERE documentId IN (8, 9)")
                               rates.Dispose()
                           End Try
                       End Sub)
    End Sub

    <Fact>
    Public Sub ALibraryDocumentOpensIsSavedAndClosedAndFileOpenTakesAnyPdf()
        MainWindow.ResetRegistry()
        Dim copy As String = Path.Combine(Path.GetTempPath(), "~brochure-copy.pdf")
        ' The copy is deleted first so that the later byte comparison can pass only if Save wrote
        ' the file.
        File.Delete(copy)
        MainWindow.Run(Sub()
                           Dim main As WelneTra.Main = MainWindow.Open()
                           main.MenuItem_Tools_DocumentLibrary.PerformClick()
                           Dim library As WelneTra.DocumentLibrary = Application.OpenForms.OfType(Of WelneTra.DocumentLibrary).Single()
                           ' The first file dialog, from Save, gets the copy path; the second,
                           ' from File > Open, gets Application.pdf. Changing the order of the
                           ' steps below would give each dialog the wrong path.
                           Dim files As New Queue(Of String)({copy, main.registry.DocumentPath & "Application.pdf"})
                           AnswerFiles(files)

                           ' Selecting the "HSA Brochure" node opens HSABrochure.pdf and sets the
                           ' status text to "HSA Plan Brochure", so a node's label, its file name
                           ' and its help text can all differ.
                           library.TreeView.SelectedNode = library.TreeView.Nodes(0).Nodes.Cast(Of TreeNode).SelectMany(Function(c) c.Nodes.Cast(Of TreeNode)).Single(Function(n) n.Text = "HSA Brochure")
                           Assert.Equal(main.registry.DocumentPath & "HSABrochure.pdf", Shown(library))
                           Assert.Equal("HSA Plan Brochure", library.StatusBarPanel_Help.Text)
                           Assert.True(library.Button_Close.Visible)
                           ' The viewer is kept in a local so that it can still be checked after
                           ' Close has taken it out of the window.
                           Dim viewer As WebBrowser = library.WebBrowser
                           Assert.Same(library.Panel3, viewer.Parent)

                           library.PDF_Save.PerformClick()
                           ' The saved copy must match the library file byte for byte.
                           Assert.Equal(File.ReadAllBytes(main.registry.DocumentPath & "HSABrochure.pdf"), File.ReadAllBytes(copy))

                           library.Button_Close.PerformClick()
                           ' Close disposes the viewer instead of only hiding it.
                           Assert.True(viewer.IsDisposed)

                           ' The View menu item toggles the document tree panel: the first click
                           ' hides it, the second shows it again.
                           library.MenuItem_View_DocumentTree.PerformClick()
                           Assert.False(library.Panel2.Visible)
                           library.MenuItem_View_DocumentTree.PerformClick()
                           Assert.True(library.Panel2.Visible)

                           library.MenuItem_File_Open.PerformClick()
                           ' File > Open takes the second queued path, so the queue is now empty
                           ' and no file dialog went unanswered.
                           Assert.Empty(files)
                           Assert.Equal(main.registry.DocumentPath & "Application.pdf", Shown(library))
                           ' For a file opened from disk, the status bar shows the file name
                           ' rather than a help text.
                           Assert.Equal("Application.pdf", library.StatusBarPanel_Help.Text)
                       End Sub)
        ' The copy in the temp folder is removed after the run.
        File.Delete(copy)
    End Sub

    <Fact>
    Public Sub CoverLettersAreWrittenOpenedAndStartedFromTheDefaultAndChangesAreAskedForAtClose()
        MainWindow.ResetRegistry()
        MainWindow.Run(Sub()
                           Dim main As WelneTra.Main = MainWindow.Open()
                           Dim folder As String = main.registry.CoverLetterPath
                           ' The first path answers the first Save, the second answers Save As,
                           ' and the third answers File > Open, which reopens the first letter.
                           Dim files As New Queue(Of String)({folder & "smith.rtf", folder & "jones.rtf", folder & "smith.rtf"})
                           AnswerFiles(files)
                           Dim asked As New List(Of String)
                           ' The message texts are collected in asked, and the boxes are answered
                           ' in the order given: Cancel first, then No.
                           MainWindow.AnswerMessages(asked, DialogResult.Cancel, DialogResult.No)
                           main.MenuItem_Tools_MyCoverLetters.PerformClick()
                           Dim letters As WelneTra.MyCoverLetters = Application.OpenForms.OfType(Of WelneTra.MyCoverLetters).Single()
                           Dim editor As RichTextBox = letters.RichTextBox_ProposalMemo
                           Assert.Equal("WelneTra - My Cover Letters - New Cover Letter", letters.Text)

                           ' Save asks for a name once; then Save writes in place and Save As to a new file.
                           editor.Text = "Dear client"
                           letters.MenuItem_File_Save.PerformClick()
                           editor.Text = "Dear client, again"
                           letters.MenuItem_File_Save.PerformClick()
                           ' The second Save wrote in place without a dialog, so two paths are
                           ' still queued.
                           Assert.Equal(2, files.Count)
                           letters.MenuItem_File_SaveAs.PerformClick()
                           ' After Save As, the title follows the new file name.
                           Assert.Equal("WelneTra - My Cover Letters - jones.rtf", letters.Text)
                           ' Both files hold the text as it was at the second save, because Save
                           ' As wrote the same text under the new name.
                           Assert.Contains("Dear client, again", File.ReadAllText(folder & "smith.rtf"))
                           Assert.Contains("Dear client, again", File.ReadAllText(folder & "jones.rtf"))

                           letters.MenuItem_View_DefaultCoverLetter.PerformClick()
                           Dim template As New RichTextBox
                           ' The template is loaded through its own RichTextBox so that plain text
                           ' is compared, not RTF markup.
                           template.LoadFile(main.registry.TemplatesPath & "CoverCustom.rtf")
                           Assert.Equal(template.Text, editor.Text)
                           Assert.Equal("WelneTra - My Cover Letters - CoverCustom.rtf", letters.Text)

                           ' A changed letter asks before it closes: Cancel keeps it, No drops it.
                           editor.Text &= " Regards."
                           letters.MenuItem_File_Close.PerformClick()
                           ' After Cancel the letter stays open and the editor stays enabled;
                           ' after No it closes and the editor is disabled.
                           Assert.True(editor.Enabled)
                           letters.MenuItem_File_Close.PerformClick()
                           Assert.False(editor.Enabled)
                           ' Each close attempt on the changed letter asked once, so the same
                           ' question was recorded twice.
                           Assert.Equal({"Do you want to save the current cover letter?", "Do you want to save the current cover letter?"}, asked.ToArray())
                           Assert.Equal("WelneTra - My Cover Letters", letters.Text)

                           letters.MenuItem_File_Open.PerformClick()
                           ' TrimEnd makes the comparison look only at the letter's words after it
                           ' is loaded back from the file.
                           Assert.Equal("Dear client, again", editor.Text.TrimEnd())
                           Assert.Equal("WelneTra - My Cover Letters - smith.rtf", letters.Text)
                           Assert.Empty(files)
                       End Sub)
    End Sub

    <Fact>
    Public Sub RegistrationTakesOnlyACompleteAgentAndTheProposalShowsIt()
        MainWindow.ResetRegistry()
        MainWindow.Run(Sub()
                           Dim main As WelneTra.Main = MainWindow.Open()
                           ' The handler runs for both openings of the dialog; the flag sends the
                           ' first to the Cancel path and the second to the full entry.
                           Dim cancelled As Boolean = False
                           Dim asked = MainWindow.WhenShown(Of WelneTra.RegistrationDialog)(
                               Sub(dialog)
                                   If Not cancelled Then
                                       ' Cancel closes the dialog even while its data is incomplete, and keeps none of it.
                                       cancelled = True
                                       dialog.TextBox_Name.Text = "Jane Agent"
                                       dialog.TextBox_Phone_C.Text = "12"
                                       dialog.Button_Cancel.PerformClick()
                                       Return
                                   End If
                                   dialog.TextBox_Name.Text = "Jane Agent"
                                   ' The name alone is enough to enable OK here, because the other
                                   ' fields are still filled with the stored registration.
                                   Assert.True(dialog.Button_OK.Enabled)
                                   ' A three-letter state disables OK.
                                   dialog.TextBox_State.Text = "TEX"
                                   Assert.False(dialog.Button_OK.Enabled)
                                   dialog.TextBox_Zip.Text = "00500"
                                   ' For zip 00500, both the state and the zip are emptied.
                                   Assert.Equal("", dialog.TextBox_State.Text & dialog.TextBox_Zip.Text)
                                   ' Text pasted from the context menu skips the digit filter.
                                   dialog.TextBox_Zip.Text = "7500a"
                                   ' A zip containing a letter is rejected the same way, emptying
                                   ' both fields.
                                   Assert.Equal("", dialog.TextBox_State.Text & dialog.TextBox_Zip.Text)
                                   dialog.TextBox_Zip.Text = "75001"
                                   ' A known zip fills the state: 75001 gives TX and enables OK
                                   ' again.
                                   Assert.Equal("TX", dialog.TextBox_State.Text)
                                   Assert.True(dialog.Button_OK.Enabled)
                                   dialog.TextBox_Phone_C.Text = "12"
                                   ' A phone part shorter than its field, such as "12" in the last
                                   ' part, disables OK.
                                   Assert.False(dialog.Button_OK.Enabled)
                                   dialog.TextBox_Phone_A.Text = "512"
                                   dialog.TextBox_Phone_B.Text = "555"
                                   dialog.TextBox_Phone_C.Text = "0100"
                                   dialog.TextBox_City.Text = ""
                                   ' A blank city disables OK even when everything else is
                                   ' complete.
                                   Assert.False(dialog.Button_OK.Enabled)
                                   dialog.TextBox_City.Text = "Dallas"
                                   dialog.Button_OK.PerformClick()
                               End Sub)
                           main.MenuItem_Tools_AgentRegistration.PerformClick()
                           ' After Cancel, the stored name is still the earlier one, so nothing
                           ' typed before Cancel was written.
                           Assert.Equal("Agent Smith", CStr(Microsoft.Win32.Registry.LocalMachine.OpenSubKey(WelneTra.Registry.ApplicationKey & "\Registration").GetValue("name")))
                           main.MenuItem_Tools_AgentRegistration.PerformClick()
                           Assert.Equal(2, asked.Count)
                           Dim saved = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(WelneTra.Registry.ApplicationKey & "\Registration")
                           ' The phone is stored as its three parts joined without separators:
                           ' 512, 555 and 0100 give 5125550100.
                           Assert.Equal({"Jane Agent", "Dallas", "TX", "75001", "5125550100"}, {"name", "city", "state", "zip", "phone"}.Select(Function(name) CStr(saved.GetValue(name))).ToArray())

                           main.TextBox_Zip.Text = "75001"
                           ' Pump is called after each input so that its handlers finish before
                           ' the next input is set.
                           MainWindow.Pump()
                           main.TextBox_BQ_AppAge.Text = "40"
                           MainWindow.Pump()
                           main.ComboBox_BQ_AppSex.SelectedValue = "F"
                           MainWindow.Pump()
                           ' Print preview writes the proposal as a PDF under the quote's cached
                           ' file name; its extracted text must carry the new agent's details.
                           main.MenuItem_File_PrintPreview.PerformClick()
                           Assert.Single(Application.OpenForms.OfType(Of WelneTra.PreviewDialog))
                           Dim proposal As String = MainWindow.PdfText(main.quote.GetCachedFilename)
                           Assert.Contains("Jane Agent", proposal)
                           ' City, state and zip are printed on one line, as "Dallas, TX 75001".
                           Assert.Contains("Dallas, TX 75001", proposal)
                       End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTheAgentVersionAndLinkAndSystemDetailsExportTheAssemblies()
        MainWindow.ResetRegistry()
        ' The export lands in the temp folder and is deleted first, so the later reads can only
        ' see a file written by this run.
        Dim export As String = Path.GetTempPath() & "~WelneTra.txt"
        File.Delete(export)
        MainWindow.Run(Sub()
                           Dim main As WelneTra.Main = MainWindow.Open()
                           Dim ours As String() = Nothing, others As String() = Nothing
                           Dim details = MainWindow.WhenShown(Of WelneTra.DetailsDialog)(
                               Sub(dialog)
                                   ours = dialog.TableModel_WelneTra.Rows.Cast(Of XPTable.Models.Row).Select(Function(r) r.Cells(0).Text & " " & r.Cells(1).Text).ToArray()
                                   others = dialog.TableModel_ThirdParty.Rows.Cast(Of XPTable.Models.Row).Select(Function(r) r.Cells(0).Text).ToArray()
                                   ' Exporting hands the file to the desktop's opener; where none exists
                                   ' (Mono without xdg-open) the dialog says it failed.
                                   Dim told = MainWindow.WhenShown(Of Form)(Sub(box) If box.GetType().Name = "MessageBoxForm" Then box.DialogResult = DialogResult.OK)
                                   ' View writes the export file before it hands the file on, so
                                   ' the file exists whether or not the message box appears.
                                   dialog.Button_View.PerformClick()
                                   Dim answered As Integer = told.Count
                                   dialog.Button_Close.PerformClick()
                               End Sub)
                           Dim about = MainWindow.WhenShown(Of WelneTra.AboutDialog)(
                               Sub(dialog)
                                   ' The registered lines combine city, state and zip on one line
                                   ' and show the stored phone digits as "(303) 555-1234".
                                   Assert.Equal({"Agent Smith", "1 Main St", "Denver, CO 80202", "Phone: (303) 555-1234", "E-mail: agent@example.com"},
                                                dialog.TextBox_RegisteredTo.Lines)
                                   Assert.Equal("4.1.3", dialog.Label_Version.Text)
                                   ' The link keeps its target URL in Tag instead of in its text.
                                   Assert.Equal("http://127.0.0.1:1/", dialog.LinkLabel_URL.Tag)
                                   ' Details opens the details dialog modally, so its handler runs
                                   ' to the end before About's Close is pressed.
                                   dialog.Button_Details.PerformClick()
                                   dialog.Button_Close.PerformClick()
                               End Sub)
                           ' One menu click drives both dialogs, one inside the other, so each
                           ' count is read only after the click returns.
                           main.MenuItem_Help_AboutWelneTra.PerformClick()
                           Assert.Equal(1, about.Count)
                           Assert.Equal(1, details.Count)
                           Assert.Contains("WelneTra 4.1.3.0", ours)
                           Assert.Contains("WelneTra.Core 4.1.3.0", ours)
                           Assert.Contains("XPTable", others)
                           Dim lines As String() = File.ReadAllLines(export)
                           ' The export lists registry values as name=value lines and files as
                           ' "file (version)" lines.
                           Assert.Contains("CurrentVersion=4.1.3", lines)
                           Assert.Contains("WelneTra.exe (4.1.3.0)", lines)
                           Assert.Contains("XPTable.dll (4.1.3.0)", lines)
                       End Sub)
    End Sub

    <Fact>
    Public Sub TheOptionsAreKeptAtExitAndHonouredAtTheNextStart()
        MainWindow.ResetRegistry()
        Dim prefix As String = Nothing
        Dim files As New Dictionary(Of String, String)
        ' The update list is served locally and the registry points at it, so the check at the
        ' next start can succeed.
        Dim server As HttpListener = Serve(files, prefix)
        files("/list.xml") = UpdateList("4.2.0|" & prefix & "WelneTra-4.2.0.exe")
        MainWindow.SetValue("CheckForUpdatesURL", prefix & "list.xml")
        MainWindow.Run(Sub()
                           Dim main As WelneTra.Main = MainWindow.Open()
                           ' Each click toggles its option; afterwards all three must be stored as
                           ' "1" at exit.
                           main.MenuItem_Tools_Options_PromptToSaveQuote.PerformClick()
                           main.MenuItem_Tools_Options_ShowTheEffectiveDateNotice.PerformClick()
                           main.MenuItem_Tools_Options_CheckForUpdates.PerformClick()
                           main.MenuItem_File_Exit.PerformClick()
                           ' Exit disposes the main window, so the stored values are read after
                           ' the program has written them on the way out.
                           Assert.True(main.IsDisposed)
                           Dim key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(WelneTra.Registry.ApplicationKey)
                           Assert.Equal({"1", "1", "1"}, {"PromptToSaveQuote", "ShowEffectiveDateNotice", "CheckForUpdates"}.Select(Function(name) CStr(key.GetValue(name))).ToArray())

                           ' With both options on, the next Open should show the notice and the
                           ' update dialog exactly once each; both are closed at once.
                           Dim notices = MainWindow.WhenShown(Of WelneTra.EffectiveDateNotice)(Sub(notice) notice.DialogResult = DialogResult.OK)
                           Dim updates = MainWindow.WhenShown(Of WelneTra.UpdateDialog)(Sub(update) update.Button_Close.PerformClick())
                           main = MainWindow.Open()
                           Assert.Equal(1, notices.Count)
                           Assert.Equal(1, updates.Count)
                           Assert.True(main.registry.PromptToSaveQuote)
                           ' All three menu checks must come back ticked from the stored values.
                           Assert.True(main.MenuItem_Tools_Options_PromptToSaveQuote.Checked And main.MenuItem_Tools_Options_ShowTheEffectiveDateNotice.Checked And main.MenuItem_Tools_Options_CheckForUpdates.Checked)
                       End Sub)
        server.Stop()
    End Sub

    <Fact>
    Public Sub CheckForUpdatesSaysWhenTheListHasNoNewerVersionOrCannotBeReached()
        MainWindow.ResetRegistry()
        MainWindow.SetValue("CheckForUpdates", "1")
        Dim prefix As String = Nothing
        Dim files As New Dictionary(Of String, String)
        Dim server As HttpListener = Serve(files, prefix)
        ' Neither listed version is newer than the current 4.1.3, so the list reads as having no
        ' update.
        files("/list.xml") = UpdateList("4.0.9|" & prefix & "a.exe", "4.1.3|" & prefix & "b.exe")
        Dim seen As New List(Of String)
        MainWindow.Run(Sub()
                           Dim main As WelneTra.Main = MainWindow.Open()
                           Dim updates = MainWindow.WhenShown(Of WelneTra.UpdateDialog)(
                               Sub(update)
                                   ' Each showing records the status text and whether Update is
                                   ' enabled, in the order the dialogs appear.
                                   seen.Add(update.Label_Status.Text & " " & update.Button_Update.Enabled)
                                   ' Its box is the same option as Tools > Options > Check for Updates.
                                   update.CheckBox_CheckForUpdates.Checked = False
                                   update.Button_Close.PerformClick()
                               End Sub)
                           ' The first check uses the URL already stored, which the recorded
                           ' status shows could not be reached; the second check uses the served
                           ' list.
                           main.MenuItem_Help_CheckForUpdates.PerformClick()
                           Assert.False(main.MenuItem_Tools_Options_CheckForUpdates.Checked)
                           ' BaseKeys is pointed at the served list before the second check, so
                           ' only that check reaches the list.
                           main.registry.BaseKeys("CheckForUpdatesURL") = prefix & "list.xml"
                           main.MenuItem_Help_CheckForUpdates.PerformClick()
                           Assert.Equal(2, updates.Count)
                       End Sub)
        server.Stop()
        ' The order matters: the unreachable URL comes first, then the list with no newer version,
        ' and Update is disabled both times.
        Assert.Equal({"Could not download available updates False", "No updates are available False"}, seen.ToArray())
    End Sub

    <Fact>
    Public Sub AnUpdateFromTheListIsDownloadedForTheMainWindowToStart()
        MainWindow.ResetRegistry()
        Dim prefix As String = Nothing
        Dim files As New Dictionary(Of String, String)
        Dim server As HttpListener = Serve(files, prefix)
        ' The 4.1.3 entry equals the current version, so only 4.2.0 is offered.
        files("/list.xml") = UpdateList("4.1.3|" & prefix & "old.exe", "4.2.0|" & prefix & "WelneTra-4.2.0.exe")
        ' 5000 characters of content, compared with the downloaded file at the end.
        files("/WelneTra-4.2.0.exe") = New String("u"c, 5000)
        MainWindow.SetValue("CheckForUpdatesURL", prefix & "list.xml")
        Dim target As String = Path.GetTempPath() & "WelneTra-4.2.0.exe"
        ' The download lands in the temp folder under the file name from its URL; it is deleted
        ' first so that the final comparison proves the download.
        File.Delete(target)
        MainWindow.Run(Sub()
                           Dim main As WelneTra.Main = MainWindow.Open()
                           Dim told As New List(Of String)
                           MainWindow.AnswerMessages(told, DialogResult.OK)
                           Dim shown = MainWindow.WhenShown(Of WelneTra.UpdateDialog)(
                               Sub(update)
                                   Assert.Equal("An update is available", update.Label_Status.Text)
                                   Assert.Equal("4.2.0", update.TextBox_AvailableVersion.Text)
                                   Assert.Equal("Notes 4.2.0", update.RichTextBox_ReleaseNotes.Text)
                                   ' Update starts the download; the message that follows it is
                                   ' answered OK and recorded in told.
                                   update.Button_Update.PerformClick()
                                   ' A download that does not finish leaves the dialog open: close it.
                                   Dim guard As New Timer With {.Interval = 20000, .Enabled = True}
                                   AddHandler guard.Tick, Sub()
                                                              guard.Stop()
                                                              If update.Visible Then update.Close()
                                                          End Sub
                               End Sub)
                           ' The dialog as Help > Check for Updates makes it; the main window would then
                           ' start the downloaded file and end the process.
                           Dim dialog As New WelneTra.UpdateDialog(main.registry)
                           ' Showing the dialog directly keeps the program from starting the
                           ' downloaded file, and lets the test read installUpdate and appFilename
                           ' afterwards.
                           dialog.ShowDialog()
                           Assert.Equal(1, shown.Count)
                           Assert.Equal({"Update has been downloaded. To apply the update, WelneTra must be closed."}, told.ToArray())
                           Assert.True(dialog.installUpdate)
                           ' appFilename holds only the file name, without the temp folder path.
                           Assert.Equal("WelneTra-4.2.0.exe", dialog.appFilename)
                       End Sub)
        server.Stop()
        ' The server is stopped first; the downloaded file must then equal the served content
        ' exactly.
        Assert.Equal(files("/WelneTra-4.2.0.exe"), File.ReadAllText(target))
        File.Delete(target)
    End Sub
End Class
