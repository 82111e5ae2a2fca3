' Handles the main window's own events and opens its secondary windows and dialogs. Main_Load runs
' InitializeEnvironment only in application mode, then opens a new quote. QuoteClose decides
' whether the current quote may be dropped, and QuoteCopy depends on it before loading a copy. The
' handlers share the quote, registry, rateCalculator, calculatorVersion and WebBrowser fields.
' Field updates that should not trigger change handling are wrapped in the initializing flag.
Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    Private Sub LinkClicked_LinkLabel_NetworkURL(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel_NetworkURL.LinkClicked

        ' The link text holds the network's "href" value, set by MouseHover_Button_NetworkInfo, so
        ' the shell opens it with its default handler.
        Process.Start(Me.LinkLabel_NetworkURL.Text)

    End Sub

    Private Sub LostFocus_Required_ComboBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_CQ_DepSex.LostFocus

        Dim lostFocusComboBox As ComboBox = DirectCast(sender, ComboBox)
        ' Only ComboBox_CQ_DepSex is wired here; it gets back the lost-focus colour from
        ' parameters.
        lostFocusComboBox.BackColor = Me.parameters.backColorLostFocus

    End Sub

    Private Sub LostFocus_Required_TextBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    TextBox_Zip.LostFocus, TextBox_BQ_DepCnt.LostFocus, TextBox_BQ_AppAge.LostFocus, _
TextBox_CI_LastName.LostFocus, TextBox_CI_FirstName.LostFocus

        Dim lostFocusTextBox As TextBox = DirectCast(sender, TextBox)
        ' While the first tab of TabControl_BQCQ is selected, TextBox_BQ_DepCnt keeps its current
        ' colour; every other wired box, and DepCnt on any other tab, is reset to the lost-focus
        ' colour.
        If Me.TabControl_BQCQ.SelectedIndex = 0 And lostFocusTextBox Is Me.TextBox_BQ_DepCnt Then
            Return
        End If
        lostFocusTextBox.BackColor = Me.parameters.backColorLostFocus

    End Sub

    Private Sub Main_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' ExitMain's result decides the close: True lets the window close, False sets Cancel and
        ' keeps it open.
        e.Cancel = Not Me.ExitMain()

    End Sub

    Private Sub Main_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop, Panel_Workspace_Inactive.DragDrop

        ' The drag arguments are kept in a field because the drop itself is not processed here,
        ' only a context menu is shown.
        Me.dragAndDrop = e
        ' Cursor.Position is in screen coordinates, and PointToClient converts it so the menu
        ' opens at the pointer relative to the form.
        Me.ContextMenu_DragDrop.Show(Me, Me.PointToClient(Cursor.Position))

    End Sub

    Private Sub Main_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter, Panel_Workspace_Inactive.DragEnter

        ' Only data offered in the Integer format is accepted as a copy. Any other payload shows
        ' the no-drop effect, so neither the form nor the inactive workspace panel receives a
        ' DragDrop for it.
        If e.Data.GetDataPresent(GetType(Integer)) Then e.Effect = DragDropEffects.Copy Else e.Effect = DragDropEffects.None

    End Sub

    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Returns unless in application mode
        If Me.mode = Main.ApplicationMode.Application Then Me.InitializeEnvironment() Else Return

        'Toggle menu if operated by IMO
        Me.ToggleOptionsForIMO()

        'Load "New Quote"
        Me.QuoteNew()

    End Sub

    ''' <summary>
    ''' Start of the main window: the rate calculator (its "Ready" closes the splash), the Options
    ''' and MRU menus and the default quote from the registry, then the registration, the
    ''' effective date notice and the update check that the registry asks for.
    ''' </summary>
    Private Sub InitializeEnvironment()

        ' The splash screen's SetStatus is passed as a delegate, so the calculator reports its
        ' loading progress to the splash while it is built.
        Me.rateCalculator = New Rates(Me.IMO, Me.registry.SavedQuotesPath, AddressOf Me.splashScreen.SetStatus)
        ' Kept as a dotted four-part string; QuoteEdit compares a quote's version with it part by
        ' part.
        Me.calculatorVersion = Me.rateCalculator.GetVersion

        Me.MenuItem_Tools_Options_PromptToSaveQuote.Checked = Me.registry.PromptToSaveQuote
        Me.MenuItem_Tools_Options_ShowTheEffectiveDateNotice.Checked = Me.registry.ShowEffectiveDateNotice
        Me.MenuItem_Tools_Options_CheckForUpdates.Checked = Me.registry.CheckForUpdates
        Me.UpdateMRUList()

        ' When the stored default quote fails VerifyDefaultQuote, default quote 0 is used instead.
        If Me.VerifyDefaultQuote(CInt(Me.registry.DefaultQuote)) Then Me.SetDefaultQuote(CInt(Me.registry.DefaultQuote)) Else Me.SetDefaultQuote(0)

        If Me.registry.MustRegister Then Me.OpenRegistration(True)

        If Me.registry.ShowEffectiveDateNotice Then
            Dim notice As New EffectiveDateNotice
            notice.ShowDialog(Me)
            ' The checkbox is read after the modal dialog returns and before Dispose. Clearing it
            ' in both the registry and the menu keeps the two in step.
            If notice.CheckBox_ToggleNotice.Checked Then
                Me.registry.ShowEffectiveDateNotice = False
                Me.MenuItem_Tools_Options_ShowTheEffectiveDateNotice.Checked = False
            End If
            notice.Dispose()
        End If

        ' With automaticCheck True, the update dialog appears only when an update is available.
        If Me.registry.CheckForUpdates Then Me.OpenCheckForUpdates(True)

    End Sub

    Private Sub MouseHover_Button_NetworkInfo(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_PD_NetworkInfo.MouseHover

        Me.Label_NetworkName.Text = Me.ComboBox_PD_PPO.Text
        ' The PPO combo's SelectedValue is the key passed to GetNetworkProperties, and its "href"
        ' entry becomes the link that LinkClicked opens.
        Me.LinkLabel_NetworkURL.Text = CStr(Me.rateCalculator.GetNetworkProperties(CStr(ComboBox_PD_PPO.SelectedValue))("href"))
        ' BringToFront puts the panel above the other controls before it becomes visible.
        Me.Panel_NetworkInfo.BringToFront()
        Me.Panel_NetworkInfo.Visible = True

    End Sub


    Private Sub MouseLeave_Button_NetworkInfo(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_PD_NetworkInfo.MouseLeave

        ' Leaving the button does not hide the panel here; the timer is enabled and started
        ' instead.
        Me.Timer_NetworkProperties.Enabled = True
        Me.Timer_NetworkProperties.Start()

    End Sub

    Private Sub MouseDown_Button_Close(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button_Close.MouseDown

        ' The Button_Close image list uses index 2 for pressed, 1 for hover (next handler) and 0
        ' for normal (MouseLeave).
        Me.Button_Close.ImageIndex = 2

    End Sub

    Private Sub MouseHover_Button_Close(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Close.MouseHover

        Me.Button_Close.ImageIndex = 1

    End Sub

    Private Sub MouseLeave_Button_Close(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Close.MouseLeave

        Me.Button_Close.ImageIndex = 0

    End Sub

#Region "Open Dialogs"
    ''' <summary>
    ''' Each call disposes the current browser and builds a new one in Panel_Workspace_PDFViewer, so
    ''' the panel only ever holds the latest instance.
    ''' </summary>
    Private Sub NewWebBrowser(ByVal file As String)

        'Dispose
        Me.WebBrowser.Dispose()

        'Renew
        Me.WebBrowser = New System.Windows.Forms.WebBrowser
        ' Navigation, drop, the context menu and shortcuts are switched off so the viewer only
        ' shows the given file.
        Me.WebBrowser.AllowNavigation = False
        Me.WebBrowser.AllowWebBrowserDrop = False
        Me.WebBrowser.Dock = DockStyle.Fill
        Me.WebBrowser.IsWebBrowserContextMenuEnabled = False
        Me.WebBrowser.Location = New Point(0, 0)
        Me.WebBrowser.MinimumSize = New Size(20, 20)
        Me.WebBrowser.Name = "WebBrowser"
        Me.WebBrowser.Navigate(file)
        Me.WebBrowser.Size = New Size(792, 595)
        Me.WebBrowser.TabIndex = 30
        Me.WebBrowser.Visible = True
        Me.WebBrowser.WebBrowserShortcutsEnabled = False
        ' Dock Fill makes the browser fill the panel, so the fixed Size only applies until it is
        ' laid out.
        Me.Panel_Workspace_PDFViewer.Controls.Add(Me.WebBrowser)

    End Sub

    Private Sub OpenAbout()

        ' The dialog is owned by the main form and shown modally; Close runs after ShowDialog
        ' returns.
        Dim about As New AboutDialog(Me.registry)
        Me.AddOwnedForm(about)
        about.ShowDialog()
        about.Close()

    End Sub

    Private Sub OpenCheckForUpdates(Optional ByVal automaticCheck As Boolean = False)

        Dim update As New UpdateDialog(Me.registry)

        ' A manual check always shows the dialog, while an automatic check shows it only when
        ' updateAvailable is Yes. The menu checkmark is then read again from the registry.
        If Not automaticCheck Or (automaticCheck And update.updateAvailable = UpdateDialog.updateStatus.Yes) Then
            update.ShowDialog() 'PROCESS UPDATE
            Me.MenuItem_Tools_Options_CheckForUpdates.Checked = Me.registry.CheckForUpdates
        End If

        ' installUpdate is read even when the dialog was not shown. When it is set, the downloaded
        ' file is launched from the temporary path and End stops the process at once.
        If update.installUpdate Then

            'Launch process
            Process.Start(Me.registry.TemporaryPath & update.appFilename)

            'Close
            If automaticCheck Then
                ' On the automatic path only the registry is disposed before End. The manual path
                ' runs ExitMain first and ignores its result.
                Me.registry.Dispose() : End
            Else
                Me.ExitMain() : End
            End If
        End If

    End Sub

    Private Sub OpenCustomCoverLetter()

        'Open file dialog
        Dim dialog As New OpenFileDialog
        dialog.CheckFileExists = True
        dialog.CheckPathExists = True
        dialog.Filter = "Rich Text Format (*.rtf)|*.rtf"
        dialog.InitialDirectory = Me.registry.CoverLetterPath
        dialog.Multiselect = False
        dialog.Title = "Choose Custom Cover Letter"

        'On error (or otherwise unable to open file), uncheck Cover3 & abort
        If Not (dialog.ShowDialog = DialogResult.OK) Then
            Me.initializing = True
            Me.RadioButton_Cover3.Checked = True
            Me.initializing = False
            Me.Button_Cover2.Enabled = False
            Me.TextBox_Cover2.Text = ""
            Me.UpdateQuote("proposalCover", "2", True)
            Me.UpdateQuote("proposalMemoFile", "", True)
            Me.UpdateQuote("proposalMemoText", "", True)
            Return
        End If

        'Abort if file name is blank
        If dialog.FileName = "" Then Return

        'Otherwise, load
        Dim rtf As New RichTextBox
        ' LoadFile parses the RTF, and rtf.Text yields its plain text without formatting. That
        ' text is stored with the full path.
        rtf.LoadFile(dialog.FileName)

        'Save names into TextBox & save filename AND text into quote
        Me.TextBox_Cover2.Text = dialog.FileName.Substring(dialog.FileName.LastIndexOf("\") + 1)
        Me.UpdateQuote("proposalMemoFile", dialog.FileName, True)
        Me.UpdateQuote("proposalMemoText", rtf.Text, True)

    End Sub

    Private Sub OpenDocumentLibrary(Optional ByVal file As String = Nothing)

        'Wait
        Me.Cursor = Cursors.WaitCursor
        Me.StatusBarPanel_Help.Text = "Opening Document Library..."

        ' Only one library window is kept. It is created when it has never existed or has been
        ' disposed by closing; otherwise it is restored from minimized and brought forward. The
        ' two Open methods below follow the same pattern.
        If Me.documentLibrary Is Nothing Then
            'Create instance
            Me.documentLibrary = New DocumentLibrary(Me.IMO, DocumentLibrary.LibraryMode.Application)
            'Add owned
            Me.AddOwnedForm(Me.documentLibrary)
            'Show
            Me.documentLibrary.Show()
        ElseIf Me.documentLibrary.IsDisposed Then
            'Create instance
            Me.documentLibrary = New DocumentLibrary(Me.IMO, DocumentLibrary.LibraryMode.Application)
            'Add owned
            Me.AddOwnedForm(Me.documentLibrary)
            'Show
            Me.documentLibrary.Show()
        Else
            'Show
            If Me.documentLibrary.WindowState = FormWindowState.Minimized Then Me.documentLibrary.WindowState = FormWindowState.Normal
            Me.documentLibrary.BringToFront()
            Me.documentLibrary.Focus()
        End If

        'Open file
        If Not file Is Nothing Then
            Try
                ' If opening fails, error "200" is shown, and the status and cursor are still
                ' reset afterwards.
                Me.documentLibrary.OpenFile(file, "")
                Me.documentLibrary.DocumentTreeShowHide(ShowOrHide.Hide)
            Catch ex As Exception
                Me.ShowError("200", ex.Message)
            End Try
        End If

        'Ready
        Me.UpdateStatusHelp("READY", "")
        Me.Cursor = Cursors.Arrow

    End Sub

    Private Sub OpenMyCoverLetters()

        'Wait
        Me.Cursor = Cursors.WaitCursor
        Me.StatusBarPanel_Help.Text = "Opening My Saved Letters..."

        If Me.myCoverLetters Is Nothing Then
            'Create instance
            Me.myCoverLetters = New MyCoverLetters(Me.registry)
            'Add owned
            Me.AddOwnedForm(Me.myCoverLetters)
            'Show
            Me.myCoverLetters.Show()
        ElseIf Me.myCoverLetters.IsDisposed Then
            'Create instance
            Me.myCoverLetters = New MyCoverLetters(Me.registry)
            'Add owned
            Me.AddOwnedForm(Me.myCoverLetters)
            'Show
            Me.myCoverLetters.Show()
        Else
            'Show
            If Me.myCoverLetters.WindowState = FormWindowState.Minimized Then Me.myCoverLetters.WindowState = FormWindowState.Normal
            Me.myCoverLetters.BringToFront()
            Me.myCoverLetters.Focus()
        End If

        'Ready
        Me.UpdateStatusHelp("READY", "")
        Me.Cursor = Cursors.Arrow

    End Sub

    Private Sub OpenMySavedQuotes()

        'Wait
        Me.Cursor = Cursors.WaitCursor
        Me.StatusBarPanel_Help.Text = "Opening My Saved Quotes..."

        If Me.mySavedQuotes Is Nothing Then
            'Create instance
            Me.mySavedQuotes = New MySavedQuotes(Me)
            'Add owned
            Me.AddOwnedForm(Me.mySavedQuotes)
            'Show
            Me.mySavedQuotes.Show()
        ElseIf Me.mySavedQuotes.IsDisposed Then
            'Create instance
            Me.mySavedQuotes = New MySavedQuotes(Me)
            'Add owned
            Me.AddOwnedForm(Me.mySavedQuotes)
            'Show
            Me.mySavedQuotes.Show()
        Else
            'Show
            If Me.mySavedQuotes.WindowState = FormWindowState.Minimized Then Me.mySavedQuotes.WindowState = FormWindowState.Normal
            Me.mySavedQuotes.BringToFront()
            Me.mySavedQuotes.Focus()
        End If

        'Ready
        Me.UpdateStatusHelp("READY", "")
        Me.Cursor = Cursors.Arrow

    End Sub

    Private Sub OpenRegistration(Optional ByVal mustRegister As Boolean = False)

        'Create instance
        Dim registration As New RegistrationDialog(Me.registry.Registration, mustRegister)

        'Add owned
        Me.AddOwnedForm(registration)

        'Show dialog, & update registration
        If registration.ShowDialog = DialogResult.OK Then Me.registry.Registration = registration.GetRegistration

        'Close
        registration.Close()

    End Sub

#End Region

    ''' <summary>
    ''' Returns True when the workspace may be given up. It returns True at once when there is no
    ''' quote yet or only the Start panel is showing. A new quote is prompted for only if
    ''' PromptToSaveQuote is on and it is dirty; a saved quote that is dirty is always prompted for.
    ''' </summary>
    Private Function QuoteClose() As Boolean

        'Return if first close
        If Me.quote Is Nothing Then Return True
        'Return if only Start is open
        If Me.Panel_Workspace_Inactive.Visible Then Return True

        'New:
        If Me.quote.IsNew Then
            'Prompt and quote is dirty => ask
            If Me.registry.PromptToSaveQuote Then
                ' A new quote does not dispose WebBrowser on close, while each saved-quote branch
                ' below does.
                If Me.quote.IsDirty Then
                    'Dialog
                    Select Case MessageBox.Show("Do you want to save the current quote?", "WelneTra", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        Case Windows.Forms.DialogResult.Yes
                            'Save
                            Me.QuoteSave(SaveAs.None)
                            'If saved, close quote
                            If Not Me.quote.IsNew And Not Me.quote.IsDirty Then Me.quote.Close() : Me.SetWorkspace(ShowOrHide.Hide, False) : Return True Else Return False
                        Case Windows.Forms.DialogResult.No
                            'Close
                            Me.quote.Close()
                            Me.SetWorkspace(ShowOrHide.Hide, False)
                            Return True
                        Case Windows.Forms.DialogResult.Cancel
                            'Abort
                            Return False
                    End Select
                Else
                    'Close quote
                    Me.quote.Close()

                    Me.SetWorkspace(ShowOrHide.Hide, False)
                    Return True
                End If
            Else
                'Close quote
                Me.quote.Close()

                'Do not prompt
                Me.SetWorkspace(ShowOrHide.Hide, False)
                Return True
            End If
        Else
            ' The PromptToSaveQuote option does not apply here: a dirty saved quote always gets
            ' the question.
            If Me.quote.IsDirty Then
                'Dialog
                Select Case MessageBox.Show("Do you want to save changes to " & Me.quote.GetDescription & "?", "WelneTra", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    ' After Yes, the quote is closed without checking whether QuoteSave succeeded.
                    Case Windows.Forms.DialogResult.Yes
                        'Dispose of PDF browser
                        Me.WebBrowser.Dispose()
                        'Save
                        Me.QuoteSave(SaveAs.None)
                        'Close
                        Me.quote.Close()

                        Me.SetWorkspace(ShowOrHide.Hide, False)
                        Return True
                    Case Windows.Forms.DialogResult.No
                        'Dispose of PDF browser
                        Me.WebBrowser.Dispose()
                        'Close
                        Me.quote.Close()

                        Me.SetWorkspace(ShowOrHide.Hide, False)
                        Return True
                    Case Windows.Forms.DialogResult.Cancel
                        'Abort
                        Return False
                End Select
            Else
                'Dispose of PDF browser
                Me.WebBrowser.Dispose()
                'Close quote
                Me.quote.Close()

                Me.SetWorkspace(ShowOrHide.Hide, False)
                Return True
            End If
        End If

    End Function

    Private Sub QuoteCopy(ByVal quoteId As Integer)

        'If open quote can't be closed, abort
        If Not Me.QuoteClose() Then Return

        'Initialize fields
        Me.InitializeFields()

        'Create copy
        Try
            ' If Copy throws, error "125" is shown and the method returns before QuoteLoad, so the
            ' workspace stays hidden.
            Me.quote.Copy(quoteId)
        Catch ex As Exception
            Me.ShowError("125", ex.Message)
            Me.UpdateStatusHelp("READY", "")
            Return
        End Try

        'Load quote
        Me.Cursor = Cursors.WaitCursor
        Me.StatusBarPanel_Help.Text = "Copying Quote # " & quoteId & "..."
        Me.QuoteLoad()

        'Setup initialization variables
        Me.initializing = True

        'Initialize ProposalForms
        Me.proposalForms = Me.quote.ProposalForms
        Me.UpdateDocumentLookup()

        'Initialize Client Information textboxes
        Me.TextBox_CI_State.Text = Me.quote.state
        Me.TextBox_CI_Zip.Text = Me.quote.zip.ToString

        Me.initializing = False

        'Setup quote and catalog in database
        Me.UpdatePlan()
        Me.UpdateWindowCaption("")

        Me.SetWorkspace(ShowOrHide.Show, False)

        'Ready
        Me.UpdateStatusHelp("READY", "")
        Me.Cursor = Cursors.Arrow

    End Sub

    Friend Sub QuoteEdit()

        'Display warning if calcVers is not current
        Dim quoteVersion() As String = Me.quote.calculatorVersion.Split(".") 'Major.Minor.Build.Revision
        Dim quoteMajor As Integer = Convert.ToInt32(quoteVersion(0))
        Dim quoteMinor As Integer = Convert.ToInt32(quoteVersion(1))
        Dim quoteBuild As Integer = Convert.ToInt32(quoteVersion(2))
        Dim quoteRevise As Integer = Convert.ToInt32(quoteVersion(3))

        Dim calculatorVer() As String = Me.calculatorVersion.Split(".")
        Dim calculatorVerMajor As Integer = Convert.ToInt32(calculatorVer(0))
        Dim calculatorVerMinor As Integer = Convert.ToInt32(calculatorVer(1))
        Dim calculatorVerBuild As Integer = Convert.ToInt32(calculatorVer(2))
        Dim calculatorVerRevise As Integer = Convert.ToInt32(calculatorVer(3))

        ' An effective date before today gives a positive TotalDays: for yesterday, about 1 > 0
        ' shows error 108, and the version check is skipped.
        If Date.Today.Subtract(Me.quote.effectiveDate).TotalDays > 0 Then
            'Display outdated error
            Me.ShowError("108", "")
        ElseIf quoteMajor < calculatorVerMajor Or (quoteMajor = calculatorVerMajor And quoteMinor < calculatorVerMinor) Or (quoteMajor = calculatorVerMajor And quoteMinor = calculatorVerMinor And quoteBuild < calculatorVerBuild) Or (quoteMajor = calculatorVerMajor And quoteMinor = calculatorVerMinor And quoteBuild = calculatorVerBuild And quoteRevise < calculatorVerRevise) Then
            Me.ShowError("107", "")
        End If

        'Go to workspace
        Me.SetWorkspace(ShowOrHide.Show, False)

    End Sub

End Class
