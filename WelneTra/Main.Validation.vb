' Validates and normalises quote input on the main form. Key-press handlers drop characters that
' are not letters or digits, show a status help message and beep. Verifier functions check ages,
' dependent counts, rate-ups, zip ranges and the default quote id. A date-of-birth handler derives
' ages from the effective date, writes them into the quote through UpdateQuote and then calls
' UpdatePlan. The initializing flag is shared with the rest of the form and keeps that handler
' from running again while it changes other controls.
Imports WelneTra.Registry
Imports WelneTra.Parameters
Imports WelneTra.Errors.ErrorHandling
Imports WelneTra.Errors.ErrorManager

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "Enumerators"

    Public Enum ApplicationMode
        Application = 1
        DocumentLibrary = 2
        None = 3
        Viewer = 4
    End Enum

    Public Enum SaveAs
        None = 0
        SaveAsDefault = 1
        SaveAsNew = 2
    End Enum

#End Region 'Enumerators

#Region "Fields"

#End Region 'Fields

#Region "Methods"
#Region "Updaters"

    ''' <summary>
    ''' With no argument, the caption comes from the quote. A new quote gets fixed text. Otherwise
    ''' its description is cut to maximumQuoteCaptionLength characters plus "...", then prefixed.
    ''' Only this path adds the " *" marker for a dirty quote. A caption that is passed in is cut
    ''' and prefixed the same way, but never marked.
    ''' </summary>
    Private Sub UpdateWindowCaption(Optional ByVal newCaption As String = "")

        If newCaption = "" Then

            If quote.IsNew Then
                newCaption = "WelneTra - Zensanix Life and Health - New Quote"
            Else
                newCaption = quote.GetDescription

                If newCaption.Length > maximumQuoteCaptionLength Then
                    newCaption = newCaption.Substring(0, maximumQuoteCaptionLength) & "..."
                End If

                newCaption = "WelneTra - Zensanix Life and Health - " & newCaption
            End If

            ' The EndsWith test means an untruncated description that already ends in "*" gets no
            ' second marker. The truncated form ends in "..." and so is always marked when dirty.
            If quote.IsDirty And Not newCaption.EndsWith("*") Then
                newCaption &= " *"
            End If

        Else

            If newCaption.Length > maximumQuoteCaptionLength Then
                newCaption = newCaption.Substring(0, maximumQuoteCaptionLength) & "..."
            End If

            newCaption = "WelneTra - Zensanix Life and Health - " & newCaption

        End If

        Me.Text = newCaption

    End Sub

#End Region 'Updaters

#Region "Verifiers"
    ''' <summary>
    ''' Empty, non-numeric or out-of-range text returns False. The bounds are inclusive, so
    ''' minimumAppAge and maximumAppAge themselves pass. The date-of-birth handler passes a floored
    ''' Double here, which arrives as whole-number text such as "45".
    ''' </summary>
    Private Function VerifyAppAge(ByVal appAge As String) As Boolean

        If Not (appAge = "") Then

            ' Text that is not a number, or is above 32767, is not a valid age.
            Dim tempAge As Short
            If Not Short.TryParse(appAge, tempAge) Then Return False

            If tempAge >= minimumAppAge And tempAge <= maximumAppAge Then
                Return True
            Else
                Return False
            End If

        Else

            Return False

        End If

    End Function

    ''' <summary>
    ''' Returns the result of Quote.Exists for the given id unchanged.
    ''' </summary>
    Private Function VerifyDefaultQuote(ByVal quoteId As Integer) As Boolean

        If Quote.Exists(quoteId) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Verifies that a dependent count value is valid (between 0 and 10)
    ''' </summary>
    ''' <param name="depCnt">Dependent count value</param>
    Private Function VerifyDepCnt(ByVal depCnt As String) As Boolean

        ' Empty or non-numeric text fails before the inclusive minimumDepCnt to maximumDepCnt
        ' check.
        If Not (depCnt = "") Then

            Dim tempDepCnt As Short
            If Not Short.TryParse(depCnt, tempDepCnt) Then Return False

            If tempDepCnt >= minimumDepCnt And tempDepCnt <= maximumDepCnt Then
                Return True
            Else
                Return False
            End If

        Else

            Return False

        End If

    End Function

    ''' <summary>
    ''' The applicant counts as single only when no spouse sex is chosen and the dependent box is
    ''' empty or exactly "0". Because the test compares text, "00" does not qualify. With the
    ''' default "-" any applicant sex passes. Otherwise the applicant's sex must equal the argument.
    ''' </summary>
    Private Function VerifyIsSingle(Optional ByVal sex As String = "-") As Boolean

        If ComboBox_BQ_SpsSex.SelectedValue = "-" And (TextBox_BQ_DepCnt.Text = "" Or TextBox_BQ_DepCnt.Text = "0") Then

            If sex = "-" Then
                Return True
            ElseIf Not (sex = "-") And ComboBox_BQ_AppSex.SelectedValue = sex Then
                Return True
            Else
                Return False
            End If

        Else

            Return False

        End If

    End Function

    ''' <summary>
    '''    Verifies that a rate up value is valid (between 0 and 100)
    ''' </summary>
    ''' <param name="rateUp">Rate-up value</param>
    Private Function VerifyRateUp(ByVal rateUp As String) As Boolean

        ' Same pattern as the other numeric verifiers: empty or unparsable text is False, and both
        ' ends of the rate-up range are allowed.
        If Not (rateUp = "") Then

            Dim tempRateUp As Short
            If Not Short.TryParse(rateUp, tempRateUp) Then Return False

            If minimumRateUp <= tempRateUp And tempRateUp <= maximumRateUp Then
                Return True
            Else
                Return False
            End If

        Else

            Return False

        End If

    End Function

    ''' <summary>
    ''' Verifies that a zip code corresponds to a region that has plan rates
    ''' </summary>
    ''' <param name="zip">Zip code</param>
    Private Function VerifyZip(ByVal zip As String) As String

        ' ValueMember holds comma-separated inclusive ranges such as "10000-10299,10400-10499".
        ' Zip 10450 matches the second range. The first matching parameter wins. Comparison is
        ' numeric, so leading zeros do not matter. A zip that is not a number matches none.
        If Not Integer.TryParse(zip, Nothing) Then Return Nothing
        ' Returns the matching parameter's DisplayMember rather than a Boolean, so callers get the
        ' text tied to the zip range.
        For Each z As Parameter In Me.parameters.zips
            'Loop through each Zip structure
            For Each r As String In z.ValueMember.Split(",")
                'Split the Zip code value into a series of zip ranges
                Dim range() As String = r.Split("-")
                'Split each range into two zip codes, the lower and upper bound
                If Convert.ToInt32(range(0)) <= Convert.ToInt32(zip) And Convert.ToInt32(zip) <= Convert.ToInt32(range(1)) Then
                    'Return the Zip code's City
                    Return z.DisplayMember
                End If
            Next
        Next

        ' Nothing signals that no range in any zip parameter contains the zip.
        Return Nothing

    End Function
#End Region 'Verifiers

#End Region 'Methods

#Region "Events"

#Region "KeyPress"

    ''' <summary>
    ''' Only the middle-initial box is wired here. Any other sender would leave messageId empty, but
    ''' the key would still be rejected.
    ''' </summary>
    Private Sub ValidateAlphabet(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_CI_MiddleInitial.KeyPress
        Dim x As Integer = Asc(e.KeyChar) 'Asc value of the pressed key
        Dim messageId As String = ""
        Dim controlSender As TextBox = DirectCast(sender, TextBox)

        ' Keys.A to Keys.Z are the character codes for A to Z; 97 to 122 are those for a to z.
        If x = Keys.Back Or (Keys.A <= x And x <= Keys.Z) Or (97 <= x And x <= 122) Then
            'Backspace, A-Z lower/uppercase are okay
        Else
            If controlSender Is TextBox_CI_MiddleInitial Then
                messageId = "105"
            End If

            UpdateStatusHelp(messageId, "")
            ' Marking the event handled stops the TextBox from inserting the rejected character.
            e.Handled = True
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' Keys.D0 to Keys.D9 have the character codes of '0' to '9', so only digits and backspace get
    ''' through. The BQ dependent rate-up boxes 1 to 10 match no branch below, so their rejected
    ''' keys post an empty message id.
    ''' </summary>
    Private Sub ValidateNumeric(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_Zip.KeyPress, TextBox_BQ_DepCnt.KeyPress, TextBox_BQ_AppAge.KeyPress, TextBox_BQ_SpsAge.KeyPress, TextBox_BQ_AppRateUp.KeyPress, TextBox_BQ_SpsRateUp.KeyPress, TextBox_CQ_DepRateUp.KeyPress, TextBox_CI_Phone_C.KeyPress, TextBox_CI_Phone_A.KeyPress, TextBox_CI_Phone_B.KeyPress, TextBox_BQ_DepRateUp10.KeyPress, TextBox_BQ_DepRateUp9.KeyPress, TextBox_BQ_DepRateUp8.KeyPress, TextBox_BQ_DepRateUp7.KeyPress, TextBox_BQ_DepRateUp6.KeyPress, TextBox_BQ_DepRateUp5.KeyPress, TextBox_BQ_DepRateUp4.KeyPress, TextBox_BQ_DepRateUp3.KeyPress, TextBox_BQ_DepRateUp2.KeyPress, TextBox_BQ_DepRateUp1.KeyPress
        Dim x As Integer = Asc(e.KeyChar) 'Asc value of the pressed key
        Dim messageId As String = ""
        Dim controlSender As TextBox = DirectCast(sender, TextBox)

        If x = Keys.Back Or (Keys.D0 <= x And x <= Keys.D9) Then
            'Backspace, 0-9 numbers are okay
        Else
            If controlSender Is TextBox_Zip Then
                messageId = "100"
            ElseIf controlSender Is TextBox_BQ_AppAge Or controlSender Is TextBox_BQ_SpsAge Then
                messageId = "101"
            ElseIf controlSender Is TextBox_BQ_DepCnt Then
                messageId = "102"
            ElseIf controlSender Is TextBox_BQ_AppRateUp Or controlSender Is TextBox_BQ_SpsRateUp Or controlSender Is TextBox_CQ_DepRateUp Then
                messageId = "103"
            ElseIf controlSender Is TextBox_CI_Phone_A Or controlSender Is TextBox_CI_Phone_B Or controlSender Is TextBox_CI_Phone_C Then
                messageId = "104"
            End If

            UpdateStatusHelp(messageId, "")
            e.Handled = True
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' The initializing flag both gates entry and stays set while this handler changes other
    ''' controls. Any nested event that checks it returns at once. The flag is cleared before
    ''' UpdatePlan so the plan is rebuilt once, after every quote update.
    ''' </summary>
    Private Sub ValueChanged_DateTimePicker_BQ_AppDob_SpsDob(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker_BQ_SpsDob.ValueChanged, DateTimePicker_BQ_AppDob.ValueChanged
        If Not Me.initializing Then

            Me.initializing = True
            Dim App_SpsAge As Double
            Dim controlSender As DateTimePicker = DirectCast(sender, DateTimePicker)

            If controlSender Is DateTimePicker_BQ_AppDob Then

                ' Age is whole years from birth to the effective date: floor(days / 365.25). For
                ' example, 16,437 days gives 45.002 and so 45, while 16,436 days gives 44.999 and
                ' so 44.
                App_SpsAge = Math.Floor(Convert.ToDateTime(ComboBox_EffectiveDate.Text).Subtract(Convert.ToDateTime(DateTimePicker_BQ_AppDob.Text)).TotalDays / 365.25)

                If VerifyAppAge(App_SpsAge) Then

                    UpdateQuote("appDob", DateTimePicker_BQ_AppDob.Text, True)

                    TextBox_BQ_AppAge.Text = App_SpsAge.ToString
                    UpdateQuote("appAge", TextBox_BQ_AppAge.Text, True)

                Else

                    ' An out-of-range age stores 0 as appAge. The new date of birth is not written
                    ' to the quote, and the age box keeps its old text.
                    UpdateQuote("appAge", 0, True)

                End If

            ElseIf controlSender Is DateTimePicker_BQ_SpsDob Then

                App_SpsAge = Math.Floor(Convert.ToDateTime(ComboBox_EffectiveDate.Text).Subtract(Convert.ToDateTime(DateTimePicker_BQ_SpsDob.Text)).TotalDays / 365.25)

                If VerifyAppAge(App_SpsAge) Then

                    UpdateQuote("spsDob", DateTimePicker_BQ_SpsDob.Text, True)

                    TextBox_BQ_SpsAge.Text = App_SpsAge.ToString
                    UpdateQuote("spsAge", TextBox_BQ_SpsAge.Text, True)

                    ' When no spouse sex is chosen, the spouse gets the opposite of the applicant.
                    ' An applicant that is not "M", including "-", gives a spouse of "M".
                    If ComboBox_BQ_SpsSex.SelectedValue = "-" Then

                        If ComboBox_BQ_AppSex.SelectedValue = "M" Then
                            ComboBox_BQ_SpsSex.SelectedValue = "F"
                        Else
                            ComboBox_BQ_SpsSex.SelectedValue = "M"
                        End If

                        UpdateQuote("spsSex", ComboBox_BQ_SpsSex.SelectedValue, True)

                    End If


                Else

                    ' An out-of-range spouse age resets the spouse sex to "-" and stores spsAge as
                    ' 0, so the quote no longer carries a spouse.
                    ComboBox_BQ_SpsSex.SelectedValue = "-"
                    UpdateQuote("spsSex", ComboBox_BQ_SpsSex.SelectedValue, True)

                    UpdateQuote("spsAge", 0, True)

                End If

            End If

            Me.initializing = False
            UpdatePlan()
        End If
    End Sub

#End Region 'KeyPress

#End Region 'Events
End Class
