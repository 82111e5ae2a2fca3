' Handles change events on the main quoting form and keeps its controls, the in-memory quote
' object and the registry in step. Each handler returns at once while the shared initializing flag
' is set. Several routines set that flag themselves before changing controls in code, so the
' events those changes raise are ignored, and clear it before calling UpdateQuote. An edit flows
' from a control through a Verify check into UpdateQuote, and changes to household size,
' dependants or location go on to UpdatePlan. Helper routines switch menus, toolbar buttons and
' panels between layouts and show coded messages.
Imports WelneTra.Errors
Imports WelneTra.Parameters
Imports WelneTra.Plans
Imports WelneTra.Quote
Imports WelneTra.Rates
Imports WelneTra.Database
Imports WelneTra.Update
Imports WelneTra.Download
Imports WelneTra.Help
Imports WelneTra.Registry

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "Form Validation Routines"

    ''' <summary>
    ''' Tab 0 is the quote, tab 1 the matrix and tab 2 the proposal, as the menu check marks set
    ''' below show.
    ''' </summary>
    Private Sub SelectedIndexChanged_TabControl_QMA(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl_QMA.SelectedIndexChanged

        ' Returns early so that selecting a tab from code during setup does not change menu state
        ' or the status help.
        If initializing Then Return
        ' All three view check marks are cleared first, so exactly one is checked after a valid
        ' tab change.
        MenuItem_View_Proposal.Checked = False
        MenuItem_View_Matrix.Checked = False
        MenuItem_View_Quote.Checked = False

        ' The plan combos are locked while the matrix tab is shown. On the other tabs they are
        ' unlocked only when a five-character zip is present. Without a zip they keep whatever
        ' state they already had.
        Select Case TabControl_QMA.SelectedIndex
            Case 1
                ComboBox_PD_Plan.Enabled = False
                ComboBox_PD_HSA_DeductibleCoinsurance.Enabled = False
                ComboBox_PD_MM_Coinsurance.Enabled = False
                ComboBox_PD_MM_Deductible.Enabled = False
                MenuItem_View_Matrix.Checked = True
            Case Else
                If TextBox_Zip.Text.Length = 5 Then
                    ComboBox_PD_Plan.Enabled = True
                    ComboBox_PD_HSA_DeductibleCoinsurance.Enabled = True
                    ComboBox_PD_MM_Coinsurance.Enabled = True
                    ComboBox_PD_MM_Deductible.Enabled = True
                End If
        End Select

        ' Keeps the View menu and status help in sync with the tab; the status keys are passed to
        ' UpdateStatusHelp unchanged.
        Select Case TabControl_QMA.SelectedIndex
            Case 0
                MenuItem_View_Quote.Checked = True
                UpdateStatusHelp("READY", "")
            Case 1
                MenuItem_View_Matrix.Checked = True
                UpdateStatusHelp("MATRIX", "")
            Case 2
                MenuItem_View_Proposal.Checked = True
                UpdateStatusHelp("NEW", "")
        End Select

    End Sub

#End Region

#Region "Form Update Routines"

    ''' <summary>
    ''' Saves the quote id to the registry as text and relabels the Open Default menu item and
    ''' toolbar button. An id of 0 leaves both disabled with the plain label. For example, id 42
    ''' yields the label "Open Default (&amp;Quote #42) " with the ampersand marking the access key.
    ''' </summary>
    Friend Sub SetDefaultQuote(ByVal quoteId As Integer)

        registry.DefaultQuote = quoteId.ToString()

        If quoteId = "0" Then
            MenuItem_File_OpenDefault.Text = "Open Default &Quote"
            MenuItem_File_OpenDefault.Enabled = False
            ToolBarButton_OpenDefault.Enabled = False
        Else
            MenuItem_File_OpenDefault.Text = String.Format("Open Default (&Quote #{0}) ", quoteId)
            MenuItem_File_OpenDefault.Enabled = True
            ToolBarButton_OpenDefault.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Switches the form between three layouts. Hide shows the inactive panel with almost every
    ''' file, edit and view command off. Show with viewPDF shows the PDF viewer, allowing only
    ''' close, print and edit-quote. Show without viewPDF shows the active workspace with save,
    ''' print and view commands on.
    ''' </summary>
    Private Sub SetWorkspace(ByVal showHide As ShowOrHide, Optional ByVal viewPDF As Boolean = False)

        Select Case showHide

            ' Used when no quote is open; the window title is also reset here.
            Case ShowOrHide.Hide

                Button_Close.Visible = False
                Button_Edit_Quote.Visible = False
                MenuItem_File_Close.Enabled = False
                MenuItem_File_Print.Enabled = False
                MenuItem_File_PrintPreview.Enabled = False
                MenuItem_File_Save.Enabled = False
                MenuItem_File_SaveAs.Enabled = False
                MenuItem_File_SaveAsDefault.Enabled = False
                MenuItem_Edit_Quote.Enabled = False
                MenuItem_View_Proposal.Enabled = False
                MenuItem_View_Matrix.Enabled = False
                MenuItem_View_Quote.Enabled = False
                MenuItem_Tools_HSA_SmartTool.Enabled = False
                ToolBarButton_Print.Enabled = False
                ToolBarButton_PrintPreview.Enabled = False
                ToolBarButton_Save.Enabled = False
                ToolBarButton_SaveAsDefault.Enabled = False

                Panel_Workspace_Inactive.Visible = True
                Panel_Workspace_Active.Visible = False
                Panel_Workspace_PDFViewer.Visible = False

                ' Only the Hide branch resets the title, so the Show branches keep whatever title
                ' the caller set.
                Me.Text = "WelneTra - Zensanix Life and Health"

                UpdateStatusHelp("INIT", "")

            Case ShowOrHide.Show

                ' PDF mode: the quote can be printed or reopened for editing through
                ' Button_Edit_Quote, but not saved or previewed. The HSA smart tool menu item is
                ' disabled here as in Hide.
                If viewPDF = True Then

                    Button_Close.Visible = True
                    Button_Edit_Quote.Visible = True
                    MenuItem_File_Close.Enabled = True
                    MenuItem_File_Print.Enabled = True
                    MenuItem_File_PrintPreview.Enabled = False
                    MenuItem_File_Save.Enabled = False
                    MenuItem_File_SaveAs.Enabled = False
                    MenuItem_File_SaveAsDefault.Enabled = False
                    MenuItem_Edit_Quote.Enabled = True
                    MenuItem_View_Proposal.Enabled = False
                    MenuItem_View_Matrix.Enabled = False
                    MenuItem_View_Quote.Enabled = False
                    ToolBarButton_Print.Enabled = True
                    ToolBarButton_PrintPreview.Enabled = False
                    ToolBarButton_Save.Enabled = False
                    ToolBarButton_SaveAsDefault.Enabled = False
                    MenuItem_Tools_HSA_SmartTool.Enabled = False

                    Panel_Workspace_Active.Visible = False
                    Panel_Workspace_Inactive.Visible = False
                    Panel_Workspace_PDFViewer.Visible = True

                    UpdateStatusHelp("NEW", "")

                Else

                    ' Editing mode leaves MenuItem_Tools_HSA_SmartTool untouched, so it keeps its
                    ' previous enabled state. Focus goes to the zip box because most other inputs
                    ' depend on a valid zip.
                    Button_Close.Visible = True
                    Button_Edit_Quote.Visible = False
                    MenuItem_File_Close.Enabled = True
                    MenuItem_File_Print.Enabled = True
                    MenuItem_File_PrintPreview.Enabled = True
                    MenuItem_File_Save.Enabled = True
                    MenuItem_File_SaveAs.Enabled = True
                    MenuItem_File_SaveAsDefault.Enabled = True
                    MenuItem_Edit_Quote.Enabled = False
                    MenuItem_View_Proposal.Enabled = True
                    MenuItem_View_Matrix.Enabled = True
                    MenuItem_View_Quote.Enabled = True
                    ToolBarButton_Print.Enabled = True
                    ToolBarButton_PrintPreview.Enabled = True
                    ToolBarButton_Save.Enabled = True
                    ToolBarButton_SaveAsDefault.Enabled = True

                    Panel_Workspace_Active.Visible = True
                    Panel_Workspace_Inactive.Visible = False
                    Panel_Workspace_PDFViewer.Visible = False

                    TextBox_Zip.Focus()

                    UpdateStatusHelp("NEW", "")

                End If

        End Select

    End Sub

    ''' <summary>
    ''' Looks up errorCode through errors.GetError, which returns a Hashtable with message, caption,
    ''' buttons and icon entries. The exception text is appended after a blank line. An unknown code
    ''' still produces a message box, with a generic caption and the Error icon.
    ''' </summary>
    Private Sub ShowError(ByVal errorCode As String, ByVal exception As String)

        Dim myError As Hashtable = errors.GetError(errorCode)

        If Not myError Is Nothing Then
            ' Question and Information messages are not errors, so they leave out the "Error
            ' Code" prefix.
            If myError.Item("icon") = MessageBoxIcon.Question Or myError.Item("icon") = MessageBoxIcon.Information Then
                MessageBox.Show(myError.Item("message") & vbCrLf & vbCrLf & exception, CType(myError.Item("caption"), String), _
                    CType(myError.Item("buttons"), MessageBoxButtons), CType(myError.Item("icon"), MessageBoxIcon))
            Else
                MessageBox.Show("Error Code " & errorCode & " - " & myError.Item("message") & vbCrLf & vbCrLf & exception, CType(myError.Item("caption"), String), _
                    CType(myError.Item("buttons"), MessageBoxButtons), CType(myError.Item("icon"), MessageBoxIcon))
            End If
        Else
            ' Fallback when GetError returns Nothing: the code is still shown so the message can
            ' be traced.
            MessageBox.Show("Error Code " & errorCode & " - Unknown Application Error" & vbCrLf & vbCrLf & exception, "Unknown Application Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Counts covered persons to choose the "S" or "F" tier. When childQuote is 0 the applicant
    ''' counts as one, and a spouse adds one unless spsSex is "-". Dependants are then added in both
    ''' cases. Examples: applicant alone gives 1 and "S"; applicant with one dependant gives 2 and
    ''' "F". A child quote with depCnt 1 gives 1 and "S", while a child quote with depCnt 0 gives 0
    ''' and therefore "F".
    ''' </summary>
    Private Function SingleOrFamily() As String

        Dim Persons As Integer = 0

        If quote.childQuote = 0 Then
            Persons += 1
            If quote.spsSex <> "-" Then
                Persons += 1
            End If
        End If
        Persons += quote.depCnt

        If Persons = 1 Then
            Return "S"
        Else
            Return "F"
        End If

    End Function

#End Region

#Region "Benefit Query Routines"

    ''' <summary>
    ''' Shared handler for the applicant and spouse age boxes. It clears the quote age when the box
    ''' is emptied and otherwise waits until two digits are typed. It then back-calculates a date of
    ''' birth from the age and the effective date. For the spouse it also picks a sex opposite the
    ''' applicant's. Finally it decides whether the plan must be rebuilt.
    ''' </summary>
    Private Sub TextChanged_TextBox_BQ_AppAge_SpsAge(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_BQ_AppAge.TextChanged, TextBox_BQ_SpsAge.TextChanged

        If initializing Then Return

        Dim dob, effectiveDate As DateTime
        Dim year As Integer = 0
        Dim wasSingle As Boolean
        Dim isSingle As Boolean
        Dim updateRates As Boolean
        ' Family state is captured before any edit so a change between single and family can be
        ' detected at the end.
        Dim wasFamily As Boolean = Not (quote.spsSex = "-")
        ' Reads the spouse combo as it stands before any edit; it is set to True later only in the
        ' spouse branch.
        Dim isFamily As Boolean = ComboBox_BQ_SpsSex.SelectedValue <> "-"
        Dim sender1 As TextBox

        ' Snapshot of the single status before the edit, compared with the value taken after the
        ' updates.
        wasSingle = VerifyIsSingle("-")
        sender1 = CType(sender, TextBox)

        ' An emptied box resets the age to 0. Emptying the spouse age also sets the spouse sex to
        ' "-", which removes the spouse. Life insurance, maternity and state benefits are then
        ' refreshed because they can depend on who is covered.
        If sender1.Text.Length = 0 Then

            If sender1 Is TextBox_BQ_AppAge Then
                UpdateQuote("appAge", 0, True)
            ElseIf sender1 Is TextBox_BQ_SpsAge Then
                ComboBox_BQ_SpsSex.SelectedValue = "-"
                UpdateQuote("spsAge", 0, True)
            End If

            UpdateLifeInsurance()
            UpdateMaternity()
            UpdateStateBenefits()

        ElseIf sender1.Text.Length = 2 Then

            If VerifyAppAge(sender1.Text) Then

                ' A quote whose applicant age is still 0 has no rates yet, so the plan is always
                ' rebuilt at the end in that case.
                If quote.appAge <> 0 Then
                    updateRates = True
                Else
                    updateRates = False
                End If

                If sender1 Is TextBox_BQ_AppAge Then
                    ' The flag stops the date picker's own change handler from running while the
                    ' derived date is written.
                    initializing = True
                    dob = Convert.ToDateTime(DateTimePicker_BQ_AppDob.Text)
                    effectiveDate = Convert.ToDateTime(ComboBox_EffectiveDate.SelectedValue)
                    ' Keeps the birth month and day and adjusts only the year so that the age
                    ' holds on the effective date. VB evaluates And before Or, so the test is
                    ' "month earlier, or same month and day earlier". Example: with a June
                    ' birthday, an effective date in March and age 40, the year becomes effective
                    ' year minus 41, since the birthday has not yet passed.
                    year = effectiveDate.Year - Convert.ToInt32(TextBox_BQ_AppAge.Text)
                    If ((effectiveDate.Month < dob.Month) Or _
                        (effectiveDate.Month = dob.Month) And (effectiveDate.Day < dob.Day)) Then year -= 1
                    DateTimePicker_BQ_AppDob.Text = New DateTime(year, dob.Month, dob.Day)
                    initializing = False
                    ' The flag is cleared before UpdateQuote so the quote sees the new date of
                    ' birth and then the age.
                    UpdateQuote("appDob", DateTimePicker_BQ_AppDob.Text, True)
                    UpdateQuote("appAge", TextBox_BQ_AppAge.Text, False)
                ElseIf sender1 Is TextBox_BQ_SpsAge Then
                    ' Assigns the spouse a sex different from the applicant's, so the pair always
                    ' ends up as one "M" and one "F". When the spouse combo matches the applicant,
                    ' the applicant's sex is flipped and saved. When they already differ, or the
                    ' spouse is "-", the spouse is set opposite the applicant.
                    initializing = True
                    If ComboBox_BQ_SpsSex.SelectedValue <> "-" Then
                        If ComboBox_BQ_SpsSex.SelectedValue = ComboBox_BQ_AppSex.SelectedValue Then
                            If ComboBox_BQ_SpsSex.SelectedValue = "F" Then
                                ComboBox_BQ_AppSex.SelectedValue = "M"
                            Else
                                ComboBox_BQ_AppSex.SelectedValue = "F"
                            End If
                            UpdateQuote("appSex", CType(ComboBox_BQ_AppSex.SelectedValue, String), True)
                        ElseIf ComboBox_BQ_AppSex.SelectedValue = "F" Then
                            ComboBox_BQ_SpsSex.SelectedValue = "M"
                        Else
                            ComboBox_BQ_SpsSex.SelectedValue = "F"
                        End If
                    ElseIf ComboBox_BQ_AppSex.SelectedValue = "M" Then
                        ComboBox_BQ_SpsSex.SelectedValue = "F"
                    Else
                        ComboBox_BQ_SpsSex.SelectedValue = "M"
                    End If
                    ' Entering a spouse age always counts as a family from here on, even if the
                    ' spouse combo was "-" before.
                    isFamily = True
                    dob = Convert.ToDateTime(DateTimePicker_BQ_SpsDob.Text)
                    effectiveDate = Convert.ToDateTime(ComboBox_EffectiveDate.SelectedValue)
                    year = effectiveDate.Year - Convert.ToInt32(TextBox_BQ_SpsAge.Text)
                    ' Same birthday-not-yet-passed year adjustment as the applicant branch,
                    ' applied to the spouse date picker.
                    If ((effectiveDate.Month < dob.Month) Or _
                        (effectiveDate.Month = dob.Month) And (effectiveDate.Day < dob.Day)) Then year -= 1
                    DateTimePicker_BQ_SpsDob.Text = New DateTime(year, dob.Month, dob.Day)
                    initializing = False
                    UpdateQuote("spsDob", DateTimePicker_BQ_SpsDob.Text, True)
                    UpdateQuote("spsSex", ComboBox_BQ_SpsSex.SelectedValue, True)
                    isSingle = VerifyIsSingle("-")
                    ' The final flag to UpdateQuote is True only when this edit turned a single
                    ' quote into a non-single one.
                    UpdateQuote("spsAge", TextBox_BQ_SpsAge.Text, wasSingle And Not isSingle)
                End If

                isSingle = VerifyIsSingle("-")

                ' The plan is rebuilt when rates have not been set up yet, when the quote stops
                ' being single, or when it moves between single and family in either direction.
                ' Changing an existing age within the same household only updates the quote.
                If (updateRates = False) Or (wasSingle And Not isSingle) Or ((Not wasFamily And isFamily) Or (wasFamily And Not isFamily)) Then
                    UpdatePlan()
                End If
            Else
                ' An age rejected by VerifyAppAge is cleared, and status code 101 explains why.
                ' Clearing the text re-raises this handler, which then takes the empty-text branch
                ' and resets the age to 0.
                sender1.Text = ""
                UpdateStatusHelp("101", "")
            End If

        End If

    End Sub

    ''' <summary>
    ''' One handler serves every rate-up box, mapping each box to its own quote key. A valid value
    ''' is stored as typed. An invalid value stores "0" and resets the box to "0" with status code
    ''' 103. The False flag is passed to UpdateQuote on every path here, and no plan rebuild is
    ''' started.
    ''' </summary>
    Private Sub TextChanged_TextBox_BQ_AppRateUp_SpsRateUp_DepRateUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_BQ_AppRateUp.TextChanged, TextBox_BQ_SpsRateUp.TextChanged, TextBox_CQ_DepRateUp.TextChanged, TextBox_BQ_DepRateUp1.TextChanged, TextBox_BQ_DepRateUp2.TextChanged, TextBox_BQ_DepRateUp3.TextChanged, TextBox_BQ_DepRateUp4.TextChanged, TextBox_BQ_DepRateUp5.TextChanged, TextBox_BQ_DepRateUp6.TextChanged, TextBox_BQ_DepRateUp7.TextChanged, TextBox_BQ_DepRateUp8.TextChanged, TextBox_BQ_DepRateUp9.TextChanged, TextBox_BQ_DepRateUp10.TextChanged

        If initializing Then Return

        Dim sender1 As TextBox = CType(sender, TextBox)

        If VerifyRateUp(sender1.Text) Then
            If sender1 Is TextBox_BQ_AppRateUp Then
                UpdateQuote("appRateUp", TextBox_BQ_AppRateUp.Text, False)
            ElseIf sender1 Is TextBox_BQ_SpsRateUp Then
                UpdateQuote("spsRateUp", TextBox_BQ_SpsRateUp.Text, False)
            ElseIf sender1 Is TextBox_CQ_DepRateUp Then
                UpdateQuote("depRateUp", TextBox_CQ_DepRateUp.Text, False)
            ElseIf sender1 Is TextBox_BQ_DepRateUp1 Then
                UpdateQuote("depRateUp1", TextBox_BQ_DepRateUp1.Text, False)
            ElseIf sender1 Is TextBox_BQ_DepRateUp2 Then
                UpdateQuote("depRateUp2", TextBox_BQ_DepRateUp2.Text, False)
            ElseIf sender1 Is TextBox_BQ_DepRateUp3 Then
                UpdateQuote("depRateUp3", TextBox_BQ_DepRateUp3.Text, False)
            ElseIf sender1 Is TextBox_BQ_DepRateUp4 Then
                UpdateQuote("depRateUp4", TextBox_BQ_DepRateUp4.Text, False)
            ElseIf sender1 Is TextBox_BQ_DepRateUp5 Then
                UpdateQuote("depRateUp5", TextBox_BQ_DepRateUp5.Text, False)
            ElseIf sender1 Is TextBox_BQ_DepRateUp6 Then
                UpdateQuote("depRateUp6", TextBox_BQ_DepRateUp6.Text, False)
            ElseIf sender1 Is TextBox_BQ_DepRateUp7 Then
                UpdateQuote("depRateUp7", TextBox_BQ_DepRateUp7.Text, False)
            ElseIf sender1 Is TextBox_BQ_DepRateUp8 Then
                UpdateQuote("depRateUp8", TextBox_BQ_DepRateUp8.Text, False)
            ElseIf sender1 Is TextBox_BQ_DepRateUp9 Then
                UpdateQuote("depRateUp9", TextBox_BQ_DepRateUp9.Text, False)
            ElseIf sender1 Is TextBox_BQ_DepRateUp10 Then
                UpdateQuote("depRateUp10", TextBox_BQ_DepRateUp10.Text, False)
            End If
        Else

            If sender1 Is TextBox_BQ_AppRateUp Then
                UpdateQuote("appRateUp", "0", False)
            ElseIf sender1 Is TextBox_BQ_SpsRateUp Then
                UpdateQuote("spsRateUp", "0", False)
            ElseIf sender1 Is TextBox_CQ_DepRateUp Then
                UpdateQuote("depRateUp", "0", False)
            ElseIf sender1 Is TextBox_BQ_DepRateUp1 Then
                UpdateQuote("depRateUp1", "0", False)
            ElseIf sender1 Is TextBox_BQ_DepRateUp2 Then
                UpdateQuote("depRateUp2", "0", False)
            ElseIf sender1 Is TextBox_BQ_DepRateUp3 Then
                UpdateQuote("depRateUp3", "0", False)
            ElseIf sender1 Is TextBox_BQ_DepRateUp4 Then
                UpdateQuote("depRateUp4", "0", False)
            ElseIf sender1 Is TextBox_BQ_DepRateUp5 Then
                UpdateQuote("depRateUp5", "0", False)
            ElseIf sender1 Is TextBox_BQ_DepRateUp6 Then
                UpdateQuote("depRateUp6", "0", False)
            ElseIf sender1 Is TextBox_BQ_DepRateUp7 Then
                UpdateQuote("depRateUp7", "0", False)
            ElseIf sender1 Is TextBox_BQ_DepRateUp8 Then
                UpdateQuote("depRateUp8", "0", False)
            ElseIf sender1 Is TextBox_BQ_DepRateUp9 Then
                UpdateQuote("depRateUp9", "0", False)
            ElseIf sender1 Is TextBox_BQ_DepRateUp10 Then
                UpdateQuote("depRateUp10", "0", False)
            End If

            ' Writing "0" into the box raises TextChanged again, so this handler runs a second
            ' time with "0" as its input.
            sender1.Text = "0"
            UpdateStatusHelp("103", "")

        End If

    End Sub

    ''' <summary>
    ''' Tracks the dependant count and rebuilds the plan only when the count crosses a boundary that
    ''' changes the coverage tier. The boundaries are zero to non-zero, or one to more than one.
    ''' Other changes just update the quote. The dependant rate-up button is enabled only while
    ''' there are dependants.
    ''' </summary>
    Private Sub TextChanged_TextBox_BQ_DepCnt(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_BQ_DepCnt.TextChanged

        If initializing Then Return

        ' Set early so that clearing an invalid entry below does not re-enter this handler.
        initializing = True

        Dim hasDependentsOld, hasDependentsNew As Boolean
        ' The previous count comes from the quote, not the text box, so it reflects the last
        ' accepted value.
        Dim bqDepCntOld As Byte = quote.depCnt

        If quote.depCnt = 0 Then
            hasDependentsOld = False
        Else
            hasDependentsOld = True
        End If

        Dim sender1 As TextBox = CType(sender, TextBox)

        ' An empty box leaves hasDependentsNew at its default of False and is treated as zero
        ' dependants.
        If sender1.Text <> "" Then
            If VerifyDepCnt(sender1.Text) Then
                hasDependentsNew = (Convert.ToInt32(sender1.Text) > 0)
            Else
                hasDependentsNew = False
                sender1.Text = ""
                ' The status message depends on which of the two quote tabs is showing; other tab
                ' indexes show no message.
                Select Case TabControl_BQCQ.SelectedIndex
                    Case "0"
                        UpdateStatusHelp("102", "")
                    Case "1"
                        UpdateStatusHelp("108", "")
                End Select
            End If
        End If

        Button_BQ_DepRateUp_Open.Enabled = hasDependentsNew
        initializing = False

        ' Crossing between none and some dependants: the count, or 0, is stored and the plan is
        ' rebuilt. Example: going from 0 to 2 stores "2" and calls UpdatePlan.
        If hasDependentsOld = False And hasDependentsNew = True Or _
            hasDependentsOld = True And hasDependentsNew = False Then

            If hasDependentsNew = True Then
                UpdateQuote("depCnt", TextBox_BQ_DepCnt.Text, True)
            Else
                UpdateQuote("depCnt", "0", True)
            End If

            UpdatePlan()

        Else

            If hasDependentsNew Then

                ' Moving between one and several dependants also rebuilds the plan. Example: going
                ' from 1 to 3 rebuilds, but going from 2 to 3 only stores the new count with the
                ' False flag.
                If (bqDepCntOld = 1 And Convert.ToInt32(TextBox_BQ_DepCnt.Text) > 1) Or _
                   (bqDepCntOld > 1 And Convert.ToInt32(TextBox_BQ_DepCnt.Text) = 1) Then
                    UpdateQuote("depCnt", TextBox_BQ_DepCnt.Text, True)
                    UpdatePlan()
                Else
                    UpdateQuote("depCnt", TextBox_BQ_DepCnt.Text, False)
                End If

            Else
                ' Reached when the count was and stays zero; the quote is still set to "0" in case
                ' the box was emptied or rejected.
                UpdateQuote("depCnt", "0", True)
            End If

        End If

        ' Runs on every path so the dependant rate-up boxes match the current count.
        UpdateDepRateUps()

    End Sub

#End Region

#Region "Contact Information Routines"

    ''' <summary>
    ''' Copies each contact field into the quote under its own key as the user types. There is no
    ''' validation here, and the True flag is passed for every field.
    ''' </summary>
    Private Sub TextChanged_TextBox_CI(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_CI_FirstName.TextChanged, TextBox_CI_MiddleInitial.TextChanged, TextBox_CI_LastName.TextChanged, TextBox_CI_Address1.TextChanged, TextBox_CI_Address2.TextChanged, TextBox_CI_City.TextChanged, TextBox_CI_Phone_A.TextChanged, TextBox_CI_Phone_B.TextChanged, TextBox_CI_Phone_C.TextChanged, TextBox_CI_Email.TextChanged

        If initializing Then Return

        Dim sender1 As TextBox = DirectCast(sender, TextBox)

        If sender1 Is TextBox_CI_FirstName Then
            UpdateQuote("ci_firstName", sender1.Text, True)
        ElseIf sender1 Is TextBox_CI_MiddleInitial Then
            UpdateQuote("ci_middleInitial", sender1.Text, True)
        ElseIf sender1 Is TextBox_CI_LastName Then
            UpdateQuote("ci_lastName", sender1.Text, True)
        ElseIf sender1 Is TextBox_CI_Address1 Then
            UpdateQuote("ci_address1", sender1.Text, True)
        ElseIf sender1 Is TextBox_CI_Address2 Then
            UpdateQuote("ci_address2", sender1.Text, True)
        ElseIf sender1 Is TextBox_CI_City Then
            UpdateQuote("ci_city", sender1.Text, True)
        ElseIf sender1 Is TextBox_CI_Phone_A Then
            UpdateQuote("ci_phone_a", sender1.Text, True)
        ElseIf sender1 Is TextBox_CI_Phone_B Then
            UpdateQuote("ci_phone_b", sender1.Text, True)
        ElseIf sender1 Is TextBox_CI_Phone_C Then
            UpdateQuote("ci_phone_c", sender1.Text, True)
        ElseIf sender1 Is TextBox_CI_Email Then
            UpdateQuote("ci_email", sender1.Text, True)
        End If

    End Sub

#End Region

#Region "Plan Description Routines"

    ''' <summary>
    ''' Acts only once five characters are typed. VerifyZip returns a state code, or Nothing when
    ''' the zip is rejected. The zip must exist in the rate data and also be valid for the selected
    ''' effective date, checked in that order so the message names the right cause. A rejected zip
    ''' disables the plan options and clears the state and zip fields.
    ''' </summary>
    Private Sub TextChanged_TextBox_Zip(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_Zip.TextChanged

        If initializing Then Return

        Dim st As String

        If TextBox_Zip.Text.Length = 5 Then

            st = VerifyZip(TextBox_Zip.Text)

            If Not st Is Nothing Then

                ' The text is converted to an integer only after VerifyZip has returned a state
                ' for it.
                Dim zp As Integer = CType(TextBox_Zip.Text, Integer)

                Dim zipExists As Boolean = rateCalculator.VerifyZipExists(zp)
                Dim ppoNetworks As ArrayList = Nothing
                Dim zipExistsForEffectiveDate As Boolean = rateCalculator.VerifyZip(zp, Convert.ToDateTime(ComboBox_EffectiveDate.SelectedValue), ppoNetworks)

                If Not zipExists Then
                    ShowError("102", String.Format("{0} {1} is not currently available.", st, zp))
                    DisablePlanOptions()
                    ClearStateZip()
                ElseIf Not zipExistsForEffectiveDate Then
                    ShowError("102", String.Format("{0} {1} is not currently available for the selected effective date.", st, zp))
                    DisablePlanOptions()
                    ClearStateZip()
                Else
                    UpdateQuote("zip", TextBox_Zip.Text, True)
                    Label_State_Description.Text = st & " - " & parameters.states.Item(st)
                    TextBox_State.Text = st
                    TextBox_CI_State.Text = st
                    TextBox_CI_Zip.Text = TextBox_Zip.Text
                    ToggleStateBenefits("", ShowOrHide.Hide)
                    ToggleStateBenefits(st, ShowOrHide.Show)
                    ' The proposal form cache is replaced before UpdateDocumentLookup runs, so
                    ' lookups start from an empty table for the new state.
                    proposalForms = New Hashtable
                    UpdateDocumentLookup()
                    ' State and effective date are stored before UpdatePlan so the rebuilt plan
                    ' uses the new location.
                    UpdateQuote("state", TextBox_State.Text, True)
                    UpdateQuote("effectiveDate", ComboBox_EffectiveDate.SelectedValue, True)
                    UpdatePlan()
                End If
            Else
                ' When VerifyZip rejects the zip, the state fields are blanked and status code 100
                ' is shown. The plan options are left untouched.
                Label_State_Description.Text = ""
                TextBox_State.Text = ""
                TextBox_CI_State.Text = ""
                TextBox_CI_Zip.Text = ""
                UpdateStatusHelp("100", "")
            End If

        End If

    End Sub

#End Region

#Region "Other Routines"

    ''' <summary>
    ''' Hides the network info panel once the timer fires and stops the timer, so the panel is shown
    ''' for one interval only.
    ''' </summary>
    Private Sub Tick_Timer_NetworkProperties(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer_NetworkProperties.Tick

        Panel_NetworkInfo.Visible = False
        Timer_NetworkProperties.Enabled = False
        Timer_NetworkProperties.Stop()

    End Sub

    ''' <summary>
    ''' Shows doctor copay and rate guarantee options only for the Leads value of IMO, and hides
    ''' supplemental accident there. The other branch reverses this.
    ''' </summary>
    Private Sub ToggleOptionsForIMO()

        If Me.IMO = IMO.Leads Then
            ComboBox_OB_DrCopay.Visible = True
            Label_OB_DrCopay.Visible = True
            ComboBox_OB_RateGuarantee.Visible = True
            Label_OB_RateGuarantee.Visible = True
            ' Supplemental accident is reset to "N" before it is hidden, so a hidden option cannot
            ' stay selected in the quote.
            ComboBox_OB_SupplementalAccident.SelectedValue = "N"
            ComboBox_OB_SupplementalAccident.Visible = False
            Label_OB_SupplementalAccident.Visible = False
        Else
            ComboBox_OB_DrCopay.Visible = False
            Label_OB_DrCopay.Visible = False
            ComboBox_OB_RateGuarantee.Visible = False
            Label_OB_RateGuarantee.Visible = False
            ComboBox_OB_SupplementalAccident.Visible = True
            Label_OB_SupplementalAccident.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Shows or hides a state's extra benefit group and enables or disables its combos together. An
    ''' empty state string applies the change to all four groups, which is how callers reset them.
    ''' States not listed are ignored. Nothing changes unless administrativeOverride is set.
    ''' </summary>
    Private Sub ToggleStateBenefits(ByVal state As String, ByVal showHideMode As ShowOrHide)

        Dim showBenefits As Boolean

        If showHideMode = ShowOrHide.Hide Then
            showBenefits = False
        Else
            showBenefits = True
        End If

        If administrativeOverride Then

            Select Case state
                Case "CO"
                    GroupBox_CO_Benefits.Visible = showBenefits
                    ComboBox_CO_HHC.Enabled = showBenefits
                Case "GA"
                    GroupBox_GA_Benefits.Visible = showBenefits
                    ComboBox_GA_BMM.Enabled = showBenefits
                    ComboBox_GA_BMT.Enabled = showBenefits
                    ComboBox_GA_HHT.Enabled = showBenefits
                    ComboBox_GA_MDB.Enabled = showBenefits
                    ComboBox_GA_MOB.Enabled = showBenefits
                Case "MS"
                    GroupBox_MS_Benefits.Visible = showBenefits
                    ComboBox_MS_DSM.Enabled = showBenefits
                    ComboBox_MS_MAM.Enabled = showBenefits
                    ComboBox_MS_MIL.Enabled = showBenefits
                    ComboBox_MS_DAN.Enabled = showBenefits
                    ComboBox_MS_CIM.Enabled = showBenefits
                Case "TX"
                    GroupBox_TX_Benefits.Visible = showBenefits
                    ComboBox_TX_SMB.Enabled = showBenefits
                Case ""
                    GroupBox_CO_Benefits.Visible = showBenefits
                    ComboBox_CO_HHC.Enabled = showBenefits
                    GroupBox_GA_Benefits.Visible = showBenefits
                    ComboBox_GA_BMM.Enabled = showBenefits
                    ComboBox_GA_BMT.Enabled = showBenefits
                    ComboBox_GA_HHT.Enabled = showBenefits
                    ComboBox_GA_MDB.Enabled = showBenefits
                    ComboBox_GA_MOB.Enabled = showBenefits
                    GroupBox_MS_Benefits.Visible = showBenefits
                    ComboBox_MS_DSM.Enabled = showBenefits
                    ComboBox_MS_MAM.Enabled = showBenefits
                    ComboBox_MS_MIL.Enabled = showBenefits
                    ComboBox_MS_DAN.Enabled = showBenefits
                    ComboBox_MS_CIM.Enabled = showBenefits
                    GroupBox_TX_Benefits.Visible = showBenefits
                    ComboBox_TX_SMB.Enabled = showBenefits
            End Select

        End If

    End Sub

    ''' <summary>
    ''' Fills the association combo from the parameters list for the current IMO. CO and GA use the
    ''' optional list, and every other state uses the required list. A Clone of the list is bound so
    ''' the combo does not share the ArrayList held in parameters. The saved association is restored
    ''' when it is still in the list. Otherwise CO and GA default to "N" and other states to the
    ''' first entry. The result is written back to the quote.
    ''' </summary>
    Private Sub UpdateAssociation()

        If initializing Then Return

        ' Rebinding the data source and setting SelectedValue raise change events on the combo,
        ' which are ignored while this flag is set.
        initializing = True

        Dim associations As ArrayList

        If TextBox_State.Text = "CO" Or TextBox_State.Text = "GA" Then
            associations = CType(parameters.associationOptional.Item(IMO.ToString), ArrayList).Clone
        Else
            associations = CType(parameters.associationRequired.Item(IMO.ToString), ArrayList).Clone
        End If

        ComboBox_PD_Association.DataSource = associations
        ComboBox_PD_Association.DisplayMember = "DisplayMember"
        ComboBox_PD_Association.ValueMember = "ValueMember"
        ComboBox_PD_Association.Enabled = True

        ' Setting a value not in the new list leaves SelectedValue as Nothing, which the block
        ' below then replaces with a default.
        If quote.association <> "" Then ComboBox_PD_Association.SelectedValue = quote.association

        If ComboBox_PD_Association.SelectedValue Is Nothing Then

            If TextBox_State.Text = "CO" Or TextBox_State.Text = "GA" Then
                ComboBox_PD_Association.SelectedValue = "N"
            Else
                Dim associationValue As String = ""
                ' Takes only the first list entry and leaves the selection empty if the list has
                ' none.
                For Each association As Parameter In ComboBox_PD_Association.DataSource
                    associationValue = association.ValueMember
                    Exit For
                Next
                If associationValue <> "" Then ComboBox_PD_Association.SelectedValue = associationValue
            End If

        End If

        ' Stores the chosen value even when it did not change, so the quote always matches the
        ' rebuilt list.
        UpdateQuote("association", ComboBox_PD_Association.SelectedValue, True)
        initializing = False

    End Sub

#End Region

End Class
