' Handles the main form's menu, button, radio-button and matrix-grid events, and also holds the
' quote database's schema upgrade and the shutdown cleanup. Several handlers return early while
' the shared initializing flag is set, so code that fills or clears controls sets that flag to
' keep its own changes from being written back. User choices go to the open quote through
' UpdateQuote or to saved settings through registry, and matrix check changes call QuoteRun to
' recompute the quote. ApplyDatabaseUpdates runs its versioned schema steps in order, and each
' step is gated on the version reached by the step before it.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region " Methods - Private - Main Members "

    ''' <summary>
    ''' Brings the quote database schema and reference data up to the newest layout. A block runs
    ''' only when IsApplicableUpdate accepts the current fromVersion against that block's target.
    ''' All statements reuse one command on the quotes connection. The statements are not wrapped in
    ''' a transaction, so if a block fails partway, its earlier statements stay applied while the
    ''' version row still holds the older version.
    ''' </summary>
    Private Sub ApplyDatabaseUpdates()
        Dim cmd As New OleDbCommand("", quotesDatabase.connection)
        ' Starting point for the chain of updates; each applied block moves this value forward.
        Dim fromVersion As String = quotesDatabase.GetVersion

        'WelneTra 4.1.0
        Try
            ' The new columns are NOT NULL, so the UPDATE below then sets every existing row's ten
            ' values to 0.
            If Me.IsApplicableUpdate(fromVersion, "4.1.0") Then
                cmd.CommandText = "ALTER TABLE quote ADD COLUMN depRateUp1 BYTE NOT NULL"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "ALTER TABLE quote ADD COLUMN depRateUp2 BYTE NOT NULL"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "ALTER TABLE quote ADD COLUMN depRateUp3 BYTE NOT NULL"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "ALTER TABLE quote ADD COLUMN depRateUp4 BYTE NOT NULL"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "ALTER TABLE quote ADD COLUMN depRateUp5 BYTE NOT NULL"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "ALTER TABLE quote ADD COLUMN depRateUp6 BYTE NOT NULL"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "ALTER TABLE quote ADD COLUMN depRateUp7 BYTE NOT NULL"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "ALTER TABLE quote ADD COLUMN depRateUp8 BYTE NOT NULL"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "ALTER TABLE quote ADD COLUMN depRateUp9 BYTE NOT NULL"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "ALTER TABLE quote ADD COLUMN depRateUp10 BYTE NOT NULL"
                cmd.ExecuteNonQuery()

                cmd.CommandText = "UPDATE quote SET " & _
                    "depRateUp1=0, depRateUp2=0, depRateUp3=0, depRateUp4=0, depRateUp5=0, " & _
                    "depRateUp6=0, depRateUp7=0, depRateUp8=0, depRateUp9=0, depRateUp10=0"
                cmd.ExecuteNonQuery()

                ' DATE() stamps the version row with the current date, so the stored version
                ' always matches the last block that completed.
                cmd.CommandText = "UPDATE version SET " & _
                    "major='4', minor='1', hotfix='0', revisedDate=DATE()"
                cmd.ExecuteNonQuery()

                ' Advancing fromVersion lets a database several versions behind apply 4.1.0,
                ' 4.1.1, 4.1.2 and 4.1.3 in one pass.
                fromVersion = "4.1.0"
            End If
        Catch ex As Exception
            ' The End statement stops the whole application after the error is shown, so no later
            ' block runs against a half-upgraded schema.
            ShowError("113", ex.Message)
            End
        End Try

        'WelneTra 4.1.1
        'Update the association field to have a fixed length of 5. Occassionally we need to 
        'link this field to the Meme database to get a group category.
        Try
            If Me.IsApplicableUpdate(fromVersion, "4.1.1") Then
                ' Changes the column to fixed-length text of five characters; rows holding longer
                ' values would make this statement fail.
                cmd.CommandText = "ALTER TABLE quote ALTER COLUMN association TEXT(5) NOT NULL"
                cmd.ExecuteNonQuery()

                ' Unlike the other blocks, a failure here is swallowed: fromVersion keeps its
                ' earlier value and the 4.1.2 block is then checked against that value.
                cmd.CommandText = "UPDATE version SET " & _
                    "major='4', minor='1', hotfix='1', revisedDate=DATE()"
                cmd.ExecuteNonQuery()
                fromVersion = "4.1.1"
            End If
        Catch ex As Exception

        End Try

        'WelneTra 4.1.2
        'Add the "Home Health Care and Hospice Care" for Colorado.
        Try
            ' Adds one benefit code and its two selectable options, 'N' (Not Selected) and 'Y'
            ' (Selected).
            If Me.IsApplicableUpdate(fromVersion, "4.1.2") Then
                cmd.CommandText = "INSERT INTO benefit_codes (benefit_code, benefit) VALUES ('state_CO_HHC', 'Home Health Care & Hospice Care')"
                cmd.ExecuteNonQuery()

                cmd.CommandText = "INSERT INTO benefit_options (benefit_code, benefit_value, description) VALUES ('state_CO_HHC', 'N', 'Not Selected')"
                cmd.ExecuteNonQuery()

                cmd.CommandText = "INSERT INTO benefit_options (benefit_code, benefit_value, description) VALUES ('state_CO_HHC', 'Y', 'Selected')"
                cmd.ExecuteNonQuery()

                cmd.CommandText = "UPDATE version SET " & _
                    "major='4', minor='1', hotfix='2', revisedDate=DATE()"
                cmd.ExecuteNonQuery()
                fromVersion = "4.1.2"
            End If
        Catch ex As Exception
            ShowError("113", ex.Message)
            End
        End Try

        'WelneTra 4.1.3
        'Add the "Diabetes Treatment, Mammography Screening, Mental Illness, Dental Anesthesia,  Childhood Immunizations" for Mississippi.
        Try
            ' Adds five benefit codes, each followed by its own 'N' and 'Y' option rows, ten
            ' option rows in all.
            If Me.IsApplicableUpdate(fromVersion, "4.1.3") Then
                cmd.CommandText = "INSERT INTO benefit_codes (benefit_code, benefit) VALUES ('state_MS_DSM', 'Diabetes Treatment')"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "INSERT INTO benefit_codes (benefit_code, benefit) VALUES ('state_MS_MAM', 'Mammography Screening')"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "INSERT INTO benefit_codes (benefit_code, benefit) VALUES ('state_MS_MIL', 'Mental Illness')"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "INSERT INTO benefit_codes (benefit_code, benefit) VALUES ('state_MS_DAN', 'Dental Anesthesia')"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "INSERT INTO benefit_codes (benefit_code, benefit) VALUES ('state_MS_CIM', 'Childhood Immunizations')"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "INSERT INTO benefit_options (benefit_code, benefit_value, description) VALUES ('state_MS_DSM', 'N', 'Not Selected')"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "INSERT INTO benefit_options (benefit_code, benefit_value, description) VALUES ('state_MS_DSM', 'Y', 'Selected')"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "INSERT INTO benefit_options (benefit_code, benefit_value, description) VALUES ('state_MS_MAM', 'N', 'Not Selected')"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "INSERT INTO benefit_options (benefit_code, benefit_value, description) VALUES ('state_MS_MAM', 'Y', 'Selected')"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "INSERT INTO benefit_options (benefit_code, benefit_value, description) VALUES ('state_MS_MIL', 'N', 'Not Selected')"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "INSERT INTO benefit_options (benefit_code, benefit_value, description) VALUES ('state_MS_MIL', 'Y', 'Selected')"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "INSERT INTO benefit_options (benefit_code, benefit_value, description) VALUES ('state_MS_DAN', 'N', 'Not Selected')"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "INSERT INTO benefit_options (benefit_code, benefit_value, description) VALUES ('state_MS_DAN', 'Y', 'Selected')"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "INSERT INTO benefit_options (benefit_code, benefit_value, description) VALUES ('state_MS_CIM', 'N', 'Not Selected')"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "INSERT INTO benefit_options (benefit_code, benefit_value, description) VALUES ('state_MS_CIM', 'Y', 'Selected')"
                cmd.ExecuteNonQuery()

                cmd.CommandText = "UPDATE version SET " & _
                    "major='4', minor='1', hotfix='3', revisedDate=DATE()"
                cmd.ExecuteNonQuery()
                fromVersion = "4.1.3"
            End If
        Catch ex As Exception
            ShowError("113", ex.Message)
            End
        End Try


    End Sub

    ''' <summary>
    ''' Keeps the selected-plan map in step with the matrix check boxes and then calls QuoteRun to
    ''' recompute. Cells without a Tag carry no plan and are ignored.
    ''' </summary>
    Private Sub CellCheckChanged_Table_Matrix(ByVal sender As Object, ByVal e As XPTable.Events.CellCheckBoxEventArgs) Handles Table_Matrix.CellCheckChanged
        If e.Cell.Tag Is Nothing Then
            Exit Sub
        End If
        Dim planCode, referenceCode, stateCode As String
        ' The Tag holds "plan-reference"; for example "12-A" gives planCode "12" and referenceCode
        ' "A". Only the first two parts are used.
        Dim list As Array = e.Cell.Tag.Split("-"c)
        planCode = list(0)
        referenceCode = list(1)
        If e.Cell.Checked Then
            ' A newly checked reference gets a fresh table holding every state listed for it in
            ' matrixPlansAvailable, each starting at 0.0.
            Me.matrixPlansSelected(planCode).Add(referenceCode, New Hashtable())
            For Each stateCode In Me.matrixPlansAvailable(planCode).Item(referenceCode).Keys
                Me.matrixPlansSelected(planCode).Item(referenceCode).Add(stateCode, 0.0F)
            Next
        Else
            ' Unchecking drops the reference and all of its states, so checking it again rebuilds
            ' the table from scratch.
            Me.matrixPlansSelected(planCode).Remove(referenceCode)
        End If
        Me.QuoteRun()
    End Sub

    ''' <summary>
    ''' Saves the current plan choice as the locked default in the registry, or clears the lock
    ''' flag. The handler does nothing during initialization, so when the form fills the check box
    ''' from saved settings, those settings are not overwritten.
    ''' </summary>
    Private Sub CheckedChanged_CheckBox_PD_Lock(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox_PD_Lock.CheckedChanged
        If Me.initializing Then
            Exit Sub
        End If
        If Me.CheckBox_PD_Lock.Checked Then
            registry.PlanDetails("locked") = "1"

            ' HDHP and HSA plans keep deductible and coinsurance in one combo value; the other
            ' plan categories use two separate combos.
            Select Case Me.parameters.GetPlanCategory(Convert.ToInt32(ComboBox_PD_Plan.SelectedValue))
                Case PlanCategory.HDHP, PlanCategory.HSA

                    Dim list() As String, split As String = Convert.ToString(Me.ComboBox_PD_HSA_DeductibleCoinsurance.SelectedValue)

                    ' The combined value reads "deductible-coinsurance"; for example "2500-20"
                    ' stores deductible "2500" and coinsurance "20".
                    list = split.Split("-"c)
                    registry.PlanDetails("coinsurance") = list(1)
                    registry.PlanDetails("deductible") = list(0)
                Case Else
                    registry.PlanDetails("coinsurance") = Me.ComboBox_PD_MM_Coinsurance.SelectedValue
                    registry.PlanDetails("deductible") = Me.ComboBox_PD_MM_Deductible.SelectedValue
            End Select

            registry.PlanDetails("planId") = Me.ComboBox_PD_Plan.SelectedValue
            ' The check box image changes to match the locked or unlocked state.
            Me.CheckBox_PD_Lock.ImageIndex = 3
        Else
            registry.PlanDetails("locked") = "0"
            Me.CheckBox_PD_Lock.ImageIndex = 4
        End If
    End Sub

    ''' <summary>
    ''' Writes the chosen cover-letter option (the button's Tag) to the quote. CheckedChanged also
    ''' fires for the button being cleared, so this handler runs for that button as well.
    ''' </summary>
    Private Sub CheckedChanged_RadioButton_Cover(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButton_Cover1.CheckedChanged, RadioButton_Cover2.CheckedChanged, RadioButton_Cover3.CheckedChanged
        If Me.initializing Then
            Exit Sub
        End If


        Dim radioButtonSender As RadioButton = DirectCast(sender, RadioButton)

        Me.UpdateQuote("proposalCover", CStr(radioButtonSender.Tag), True)
        ' The first and third options use no custom memo, so the memo file and text are blanked in
        ' the quote and the browse button is disabled.
        If radioButtonSender Is Me.RadioButton_Cover1 Or radioButtonSender Is Me.RadioButton_Cover3 Then
            Me.Button_Cover2.Enabled = False
            Me.TextBox_Cover2.Text = ""
            Me.UpdateQuote("proposalMemoFile", "", True)
            Me.UpdateQuote("proposalMemoText", "", True)
        ElseIf radioButtonSender Is Me.RadioButton_Cover2 Then
            Me.Button_Cover2.Enabled = True
            ' The dialog opens only when Cover2 has just become checked. When Cover2 is being
            ' cleared, its browse button is still enabled here and the other button's event then
            ' disables it.
            If Me.RadioButton_Cover2.Checked Then
                Me.Button_Cover2.PerformClick()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the selected quote-letter option (the button's Tag) in the quote. The option is
    ''' skipped while controls are being initialized.
    ''' </summary>
    Private Sub CheckedChanged_RadioButton_Quote(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButton_Quote1.CheckedChanged, RadioButton_Quote2.CheckedChanged, RadioButton_Quote3.CheckedChanged
        If Me.initializing Then
            Exit Sub
        End If

        Dim radioButtonSender As RadioButton = DirectCast(sender, RadioButton)

        Me.UpdateQuote("proposalQuote", CStr(radioButtonSender.Tag), True)
    End Sub

    ''' <summary>
    ''' Releases the databases, the open quote, the rate calculator and the registry, then deletes
    ''' this program's temporary files. This runs only in Application mode.
    ''' </summary>
    Private Sub CleanUp()
        If Me.mode = ApplicationMode.Application Then
            ' The temporary path is read first because registry is disposed before the files are
            ' removed.
            Dim directoryName As String = registry.TemporaryPath
            quotesDatabase.Dispose()
            ratesDatabase.Dispose()
            If Not quote Is Nothing Then
                quote.Dispose()
            End If
            rateCalculator.Dispose()

            registry.Dispose()

            Dim directory As New DirectoryInfo(directoryName)
            Try
                Dim file As FileInfo
                ' Only top-level files whose names start with "~WelneTra." are removed. The
                ' first delete that throws ends the loop, and the error is swallowed so exit
                ' still proceeds.
                For Each file In directory.GetFiles()
                    If file.Name.StartsWith("~WelneTra.") Then
                        file.Delete()
                    End If
                Next
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Empties the plan-detail combos and disables the lock box. initializing is set around this,
    ''' so the change handlers skip the selection changes that clearing a DataSource causes.
    ''' </summary>
    Private Sub ClearPlanDetails()
        Me.initializing = True
        Me.CheckBox_PD_Lock.Enabled = False
        Me.ComboBox_PD_Plan.DataSource = Nothing
        Me.ComboBox_PD_MM_Coinsurance.DataSource = Nothing
        Me.ComboBox_PD_MM_Deductible.DataSource = Nothing
        Me.ComboBox_PD_HSA_DeductibleCoinsurance.DataSource = Nothing
        Me.ComboBox_PD_PPO.DataSource = Nothing
        Me.ComboBox_PD_Association.DataSource = Nothing
        Me.initializing = False
    End Sub

    ''' <summary>
    ''' Clears both boxes and the quote; the quote's zip becomes "0" rather than an empty string.
    ''' </summary>
    Private Sub ClearStateZip()
        Me.TextBox_State.Text = ""
        Me.TextBox_Zip.Text = ""
        Me.UpdateQuote("state", Me.TextBox_State.Text, True)
        Me.UpdateQuote("zip", "0", True)
    End Sub

    Private Sub Click_Button_Close(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Close.Click
        Me.QuoteClose()
        Me.Button_Close.ImageIndex = 0
    End Sub

    Private Sub Click_Button_BQ_DepRateUp_Close(ByVal sender As Object, ByVal e As EventArgs) Handles Button_BQ_DepRateUp_Close.Click
        Me.Panel_DepRateUp.Visible = False
    End Sub

    ''' <summary>
    ''' Toggles the dependent rate-up panel. Its values are refreshed before it is shown, and
    ''' BringToFront keeps it above overlapping controls.
    ''' </summary>
    Private Sub Click_Button_BQ_DepRateUp_Open(ByVal sender As Object, ByVal e As EventArgs) Handles Button_BQ_DepRateUp_Open.Click
        If Me.Panel_DepRateUp.Visible Then
            Me.Panel_DepRateUp.Visible = False
        Else
            Me.UpdateDepRateUps()
            Me.Panel_DepRateUp.BringToFront()
            Me.Panel_DepRateUp.Visible = True
        End If
    End Sub

    Private Sub Click_Button_Edit_Quote(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Edit_Quote.Click
        Me.QuoteEdit()
    End Sub

    ''' <summary>
    ''' Previews the plan document for the current state and plan; with no state entered there is
    ''' nothing to look up.
    ''' </summary>
    Private Sub Click_Button_PD_Plan(ByVal sender As Object, ByVal e As EventArgs) Handles Button_PD_Plan.Click
        If Me.TextBox_State.Text = "" Then
            Exit Sub
        End If
        Try
            ' The returned Parameter holds the document file name in ValueMember, joined to
            ' DocumentPath, and a whole number in DisplayMember that is passed to Preview as its
            ' third argument.
            Dim plan As Parameter = Plans.GetPlanPdfInfo(ratesDatabase, Me.TextBox_State.Text, CInt(ComboBox_PD_Plan.SelectedValue))
            Me.Preview(registry.DocumentPath & plan.ValueMember, "", CInt(plan.DisplayMember))
        Catch ex As Exception
            ' Lookup and preview failures are reported with code "103" instead of being thrown.
            Me.ShowError("103", ex.Message)
        End Try
    End Sub

    Private Sub Click_Button_PD_SmartTool(ByVal sender As Object, ByVal e As EventArgs) Handles Button_PD_SmartTool.Click
    End Sub

    Private Sub Click_Button_PO_Cover_Custom(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Cover2.Click
        Me.OpenCustomCoverLetter()
    End Sub

    Private Sub Click_Button_PO_PreviewProposal(ByVal sender As Object, ByVal e As EventArgs) Handles Button_PO_PreviewProposal.Click
        Me.QuotePrintPreview()
    End Sub

    ''' <summary>
    ''' Resets the proposal options to the defaults saved in the registry. Cover and quote values
    ''' "0", "1" and "2" choose the first, second and third radio button; any other value leaves the
    ''' buttons unchanged.
    ''' </summary>
    Private Sub Click_Button_PO_RestoreDefault(ByVal sender As Object, ByVal e As EventArgs) Handles Button_PO_RestoreDefault.Click
        Me.Button_Cover2.Enabled = False
        Me.TextBox_Cover2.Text = ""

        Dim cover_letter As String = registry.ProposalOptions("proposalCover").ToString
        If cover_letter = "0" Then
            Me.RadioButton_Cover1.Checked = True
        ElseIf cover_letter = "1" Then
            Me.RadioButton_Cover2.Checked = True
            Me.Button_Cover2.Enabled = True
            Me.TextBox_Cover2.Text = CStr(registry.ProposalOptions("proposalMemoFile"))
        ElseIf cover_letter = "2" Then
            Me.RadioButton_Cover3.Checked = True
        End If

        Dim quote_letter As String = registry.ProposalOptions("proposalQuote").ToString
        If quote_letter = "0" Then
            Me.RadioButton_Quote1.Checked = True
        ElseIf quote_letter = "1" Then
            Me.RadioButton_Quote2.Checked = True
        ElseIf quote_letter = "2" Then
            Me.RadioButton_Quote3.Checked = True
        End If

        ' A saved custom letter may have been moved or deleted since it was made the default, so
        ' the file is checked before use and the first cover option is used when it is missing.
        If Me.RadioButton_Cover2.Checked Then
            If Not File.Exists(CStr(registry.ProposalOptions("proposalMemoFile"))) Then
                Me.ShowError("140", "Could not find custom cover letter " & registry.ProposalOptions("proposalMemoFile") & vbNewLine & vbNewLine & _
                "Please select an alternate cover letter.")

                ' The handler skips its quote updates while initializing is set, so the
                ' quote is updated here after the radio button changes.
                Me.initializing = True
                Me.RadioButton_Cover1.Checked = True
                Me.initializing = False
                Me.UpdateQuote("proposalCover", CStr(Me.RadioButton_Cover1.Tag), True)
                Me.UpdateQuote("proposalMemoFile", "", True)
                Me.UpdateQuote("proposalMemoText", "", True)

                Me.Button_Cover2.Enabled = False
                Me.TextBox_Cover2.Text = ""
            Else
                ' LoadFile with only a path reads the file as RTF; only its plain text is kept in
                ' the quote.
                Dim rtxt As New RichTextBox()
                rtxt.LoadFile(CStr(registry.ProposalOptions("proposalMemoFile")))
                Me.UpdateQuote("proposalMemoText", rtxt.Text, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the current radio choices to the registry as the defaults that Restore Default reads
    ''' back.
    ''' </summary>
    Private Sub Click_Button_PO_SaveAsDefault(ByVal sender As Object, ByVal e As EventArgs) Handles Button_PO_SaveAsDefault.Click
        If Me.RadioButton_Cover1.Checked Then
            registry.ProposalOptions("proposalCover") = Me.RadioButton_Cover1.Tag
            registry.ProposalOptions("proposalMemoFile") = ""
        ElseIf Me.RadioButton_Cover2.Checked Then
            registry.ProposalOptions("proposalCover") = Me.RadioButton_Cover2.Tag
            ' A memo file path is kept only for the custom letter; the other choices clear it. The
            ' text box shows only the file's name, the quote holds its path.
            registry.ProposalOptions("proposalMemoFile") = Me.quote.proposalMemoFile
        ElseIf Me.RadioButton_Cover3.Checked Then
            registry.ProposalOptions("proposalCover") = Me.RadioButton_Cover3.Tag
            registry.ProposalOptions("proposalMemoFile") = ""
        End If

        ' The quote-letter default is the Tag of whichever quote button is checked; if none is
        ' checked, the stored value stays as it was.
        If Me.RadioButton_Quote1.Checked Then
            registry.ProposalOptions("proposalQuote") = Me.RadioButton_Quote1.Tag
        ElseIf Me.RadioButton_Quote2.Checked Then
            registry.ProposalOptions("proposalQuote") = Me.RadioButton_Quote2.Tag
        ElseIf Me.RadioButton_Quote3.Checked Then
            registry.ProposalOptions("proposalQuote") = Me.RadioButton_Quote3.Tag
        End If
    End Sub

    Private Sub Click_Button_PO_SaveProposal(ByVal sender As Object, ByVal e As EventArgs) Handles Button_PO_SaveProposal.Click
        Me.QuoteSave(SaveAs.None)
    End Sub

    Private Sub Click_ContextMenu_AxXpdfViewer(ByVal sender As Object, ByVal e As EventArgs)
        Me.QuoteEdit()
    End Sub

    ''' <summary>
    ''' Acts on a pending drop of a quote id: Copy duplicates that quote and Open loads it. Cancel
    ''' does nothing beyond clearing the pending drop.
    ''' </summary>
    Private Sub Click_ContextMenu_DragDrop(ByVal sender As Object, ByVal e As EventArgs) Handles ContextMenu_DragDrop_Cancel.Click, ContextMenu_DragDrop_Copy.Click, ContextMenu_DragDrop_Open.Click
        If Me.dragAndDrop Is Nothing Then
            Exit Sub
        End If
        Dim menu As MenuItem = DirectCast(sender, MenuItem)
        If menu Is Me.ContextMenu_DragDrop_Cancel Then
        ElseIf menu Is Me.ContextMenu_DragDrop_Copy Then
            Me.QuoteCopy(CInt(Me.dragAndDrop.Data.GetData(GetType(Integer))))
        ElseIf menu Is Me.ContextMenu_DragDrop_Open Then
            Me.QuoteOpen(CInt(Me.dragAndDrop.Data.GetData(GetType(Integer))), False)
        End If
        ' Clearing dragAndDrop afterwards means a later menu click does nothing until a new drop
        ' sets it again.
        Me.dragAndDrop = Nothing
    End Sub

    ''' <summary>
    ''' Refresh reruns the quote and shows status text before and after. Select All and Select None
    ''' set the check box in column 0 of every matrix row.
    ''' </summary>
    Private Sub Click_ContextMenu_Matrix(ByVal sender As Object, ByVal e As EventArgs) Handles ContextMenu_Matrix_Refresh.Click, ContextMenu_Matrix_SelectAll.Click, ContextMenu_Matrix_SelectNone.Click
        Dim ctxMenuItem As MenuItem = DirectCast(sender, MenuItem)
        Dim rowIndex As Integer
        If ctxMenuItem Is Me.ContextMenu_Matrix_Refresh Then
            Me.UpdateStatusHelp("REFRESH", "")
            Me.QuoteRun()
            Me.UpdateStatusHelp("READY", "")
        ElseIf ctxMenuItem Is Me.ContextMenu_Matrix_SelectAll Then
            For rowIndex = 0 To Me.TableModel_Matrix.Rows.Count - 1
                Me.TableModel_Matrix.Rows(rowIndex).Cells(0).Checked = True
            Next
        ElseIf ctxMenuItem Is Me.ContextMenu_Matrix_SelectNone Then
            For rowIndex = 0 To Me.TableModel_Matrix.Rows.Count - 1
                Me.TableModel_Matrix.Rows(rowIndex).Cells(0).Checked = False
            Next
        End If
    End Sub

    Private Sub Click_MenuItem_Edit(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem_Edit_Quote.Click
        Dim menu As MenuItem = DirectCast(sender, MenuItem)
        If menu Is Me.MenuItem_Edit_Quote Then
            Me.QuoteEdit()
        End If
    End Sub

    ''' <summary>
    ''' Sends each File menu item to its quote action. The three save items differ only in the
    ''' SaveAs mode passed to QuoteSave.
    ''' </summary>
    Private Sub Click_MenuItem_File(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem_File_Close.Click, MenuItem_File_Exit.Click, MenuItem_File_New.Click, MenuItem_File_Open.Click, MenuItem_File_OpenDefault.Click, MenuItem_File_Print.Click, MenuItem_File_PrintPreview.Click, MenuItem_File_Save.Click, MenuItem_File_SaveAs.Click, MenuItem_File_SaveAsDefault.Click
        Dim menu As MenuItem = DirectCast(sender, MenuItem)
        If menu Is Me.MenuItem_File_Close Then
            ' Fields are reset only when QuoteClose returns True; otherwise the current quote
            ' stays on screen.
            If Me.QuoteClose Then
                Me.InitializeFields()
            End If
        ElseIf menu Is Me.MenuItem_File_Exit Then
            Me.Close()
        ElseIf menu Is Me.MenuItem_File_New Then
            Me.QuoteNew()
        ElseIf menu Is Me.MenuItem_File_Open Then
            Me.QuoteOpen(0, False)
        ElseIf menu Is Me.MenuItem_File_OpenDefault Then
            ' Opens the quote id kept in the registry as the default, with True as the second
            ' argument where the other opens pass False.
            Me.QuoteOpen(CType(registry.DefaultQuote, Integer), True)
        ElseIf menu Is Me.MenuItem_File_Print Then
            Me.QuotePrint()
        ElseIf menu Is Me.MenuItem_File_PrintPreview Then
            Me.QuotePrintPreview()
        ElseIf menu Is Me.MenuItem_File_Save Then
            Me.QuoteSave(SaveAs.None)
        ElseIf menu Is Me.MenuItem_File_SaveAs Then
            Me.QuoteSave(SaveAs.SaveAsNew)
        ElseIf menu Is Me.MenuItem_File_SaveAsDefault Then
            Me.QuoteSave(SaveAs.SaveAsDefault)
        End If
    End Sub

    ''' <summary>
    ''' Opens a recent quote whose id is read from the menu text. Substring(4) drops the first four
    ''' characters, and the id runs up to the first "]". For example, "&amp;1 [57] Sample" gives
    ''' "57" and opens quote 57. If that text is not a number, Convert.ToInt32 throws.
    ''' </summary>
    Private Sub Click_MenuItem_File_MRU(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem_File_MRU1.Click, MenuItem_File_MRU2.Click, MenuItem_File_MRU3.Click, MenuItem_File_MRU4.Click
        Dim menu As MenuItem = DirectCast(sender, MenuItem)
        Dim menuText As String = menu.Text.Substring(4, menu.Text.Length - 4)
        Dim list As Array = menuText.Split("]"c) 'Split after the first "]" char.
        Me.QuoteOpen(Convert.ToInt32(list(0)), False) 'Open the quotes based on the quoteId.
    End Sub

    ''' <summary>
    ''' Help guides are PDF files opened from the registry's document folder; the update check is
    ''' started with False.
    ''' </summary>
    Private Sub Click_MenuItem_Help(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem_Help_AboutWelneTra.Click, MenuItem_Help_CheckForUpdates.Click, MenuItem_Help_TroubleshootingGuide.Click, MenuItem_Help_UserGuide.Click
        Dim menu As MenuItem = DirectCast(sender, MenuItem)
        If menu Is Me.MenuItem_Help_AboutWelneTra Then
            Me.OpenAbout()
        ElseIf menu Is Me.MenuItem_Help_CheckForUpdates Then
            Me.OpenCheckForUpdates(False)
        ElseIf menu Is Me.MenuItem_Help_TroubleshootingGuide Then
            Me.OpenDocumentLibrary(registry.DocumentPath & "TroubleShootingGuide.pdf")
        ElseIf menu Is Me.MenuItem_Help_UserGuide Then
            Me.OpenDocumentLibrary(registry.DocumentPath & "UserGuide.pdf")
        End If
    End Sub

    ''' <summary>
    ''' Opens the Tools dialogs. For the three Options items, the menu check mark is flipped here
    ''' and the new state is saved to the matching registry setting.
    ''' </summary>
    Private Sub Click_MenuItem_Tools(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem_Tools_AgentRegistration.Click, MenuItem_Tools_DocumentLibrary.Click, MenuItem_Tools_MyCoverLetters.Click, MenuItem_Tools_MySavedQuotes.Click, MenuItem_Tools_HSA_SmartTool.Click, MenuItem_Tools_Options_PromptToSaveQuote.Click, MenuItem_Tools_Options_ShowTheEffectiveDateNotice.Click, MenuItem_Tools_Options_CheckForUpdates.Click
        Dim menu As MenuItem = DirectCast(sender, MenuItem)
        If menu Is Me.MenuItem_Tools_AgentRegistration Then
            Me.OpenRegistration(False)

        ElseIf menu Is Me.MenuItem_Tools_DocumentLibrary Then
            ' Passing Nothing opens the library without choosing a document, unlike the Help
            ' items, which pass a file path.
            Me.OpenDocumentLibrary(Nothing)

        ElseIf menu Is Me.MenuItem_Tools_MyCoverLetters Then
            Me.OpenMyCoverLetters()

        ElseIf menu Is Me.MenuItem_Tools_MySavedQuotes Then
            Me.OpenMySavedQuotes()

        ElseIf menu Is Me.MenuItem_Tools_Options_PromptToSaveQuote Then
            Me.MenuItem_Tools_Options_PromptToSaveQuote.Checked = _
                Not Me.MenuItem_Tools_Options_PromptToSaveQuote.Checked
            registry.PromptToSaveQuote = Me.MenuItem_Tools_Options_PromptToSaveQuote.Checked
        ElseIf menu Is Me.MenuItem_Tools_Options_ShowTheEffectiveDateNotice Then
            Me.MenuItem_Tools_Options_ShowTheEffectiveDateNotice.Checked = _
                    Not Me.MenuItem_Tools_Options_ShowTheEffectiveDateNotice.Checked
            registry.ShowEffectiveDateNotice = Me.MenuItem_Tools_Options_ShowTheEffectiveDateNotice.Checked
        ElseIf menu Is Me.MenuItem_Tools_Options_CheckForUpdates Then
            Me.MenuItem_Tools_Options_CheckForUpdates.Checked = _
                Not Me.MenuItem_Tools_Options_CheckForUpdates.Checked
            registry.CheckForUpdates = Me.MenuItem_Tools_Options_CheckForUpdates.Checked
        End If
    End Sub


#End Region

End Class
