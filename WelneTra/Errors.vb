Imports System.Collections

''' <summary>
''' Catalogue of user messages keyed by code string. Each entry is a Hashtable with the keys "code",
''' "icon", "buttons", "caption" and "message".
''' </summary>
Public Class Errors

    ''' <summary>
    ''' Maps each code string to its entry table. Only the constructor adds to it and only GetError
    ''' reads it. ReadOnly fixes which table the field refers to, but the table's contents could
    ''' still change.
    ''' </summary>
    Private ReadOnly errorCodes As New Hashtable
    ''' <summary>
    ''' AddError puts this in front of every stored caption, so changing it changes all of them. It
    ''' is a public Const, so other code can use the same window title without an instance.
    ''' </summary>
    Public Const defaultCaption As String = "WelneTra"

    ''' <summary>
    ''' Hashtable.Add throws ArgumentException on a repeated key, so listing a code twice makes
    ''' construction fail.
    ''' </summary>
    Public Sub New()
        ' The first argument to Add is the lookup key, and the first argument to AddError becomes
        ' the entry's "code" value. Only the first is used for matching, so the two literals have
        ' to stay equal for an entry to report its own key.
        errorCodes.Add("100", AddError("100", MessageBoxIcon.Error, MessageBoxButtons.OK, "Initialization Error", "Failed to load registry settings."))
        errorCodes.Add("101", AddError("101", MessageBoxIcon.Error, MessageBoxButtons.OK, "Initialization Error", "Failed to establish database connectivity."))
        ' The icon and caption are set separately. Here the Information icon is paired with an
        ' "Information" caption, but elsewhere the pairing differs.
        errorCodes.Add("102", AddError("102", MessageBoxIcon.Information, MessageBoxButtons.OK, "Information", "Failed to load plans."))
        errorCodes.Add("103", AddError("103", MessageBoxIcon.Information, MessageBoxButtons.OK, "Information", "Failed to load plan details."))
        errorCodes.Add("104", AddError("104", MessageBoxIcon.Error, MessageBoxButtons.OK, "Initialization Error", "Failed to initialize IMO."))
        errorCodes.Add("105", AddError("105", MessageBoxIcon.Information, MessageBoxButtons.OK, "Information", "Failed to start E-mail."))
        ' Here the Information icon is stored with a "Warning" caption, so a caller cannot tell
        ' the caption from the icon or the other way round.
        errorCodes.Add("106", AddError("106", MessageBoxIcon.Information, MessageBoxButtons.OK, "Warning", "Could not find program folder path."))
        errorCodes.Add("107", AddError("107", MessageBoxIcon.Information, MessageBoxButtons.OK, "Warning", "The current quote was calculated with a previous version of the calculator. Rates may have changed since this quote was initially saved."))
        errorCodes.Add("108", AddError("108", MessageBoxIcon.Information, MessageBoxButtons.OK, "Warning", "The current quote has expired. Rates may have changed since this quote was initially saved."))
        errorCodes.Add("109", AddError("109", MessageBoxIcon.Error, MessageBoxButtons.OK, "Initialization Error", "Failed to initialize parameters."))
        errorCodes.Add("110", AddError("110", MessageBoxIcon.Error, MessageBoxButtons.OK, "Initialization Error", "Failed to initialize My Documents\WelneTra folder."))
        errorCodes.Add("111", AddError("111", MessageBoxIcon.Error, MessageBoxButtons.OK, "Initialization Error", "Failed to initialize My Cover Letters folder."))
        errorCodes.Add("112", AddError("112", MessageBoxIcon.Error, MessageBoxButtons.OK, "Initialization Error", "Failed to initialize My Saved Quotes folder."))
        errorCodes.Add("113", AddError("113", MessageBoxIcon.Error, MessageBoxButtons.OK, "Initialization Error", "Failed to initialize Quotes database."))
        errorCodes.Add("114", AddError("114", MessageBoxIcon.Error, MessageBoxButtons.OK, "Initialization Error", "Failed to initialize Rate database (s1)."))
        errorCodes.Add("115", AddError("115", MessageBoxIcon.Error, MessageBoxButtons.OK, "Initialization Error", "Failed to initialize Rate database (s2)."))
        ' The codes are not a continuous range: 116 to 119, 129 to 139 and others are never added.
        ' Looping over numbers would reach codes that return the empty table.
        errorCodes.Add("120", AddError("120", MessageBoxIcon.Warning, MessageBoxButtons.OK, "Warning", "Failed to save quote. Address the items below, then try to save."))
        errorCodes.Add("121", AddError("121", MessageBoxIcon.Information, MessageBoxButtons.OK, "Information", "Failed to update quote."))
        errorCodes.Add("122", AddError("122", MessageBoxIcon.Warning, MessageBoxButtons.OK, "Warning", "Failed to open quote."))
        errorCodes.Add("123", AddError("123", MessageBoxIcon.Warning, MessageBoxButtons.OK, "Warning", "Failed to save quote (as). Address the items below, then try to save."))
        errorCodes.Add("124", AddError("124", MessageBoxIcon.Warning, MessageBoxButtons.OK, "Warning", "Failed to delete quote."))
        errorCodes.Add("125", AddError("125", MessageBoxIcon.Warning, MessageBoxButtons.OK, "Warning", "Failed to copy quote."))
        errorCodes.Add("126", AddError("126", MessageBoxIcon.Warning, MessageBoxButtons.OK, "Warning", "Failed to update basic quote."))
        errorCodes.Add("127", AddError("127", MessageBoxIcon.Warning, MessageBoxButtons.OK, "Warning", "Failed to update matrix quote."))
        errorCodes.Add("128", AddError("128", MessageBoxIcon.Information, MessageBoxButtons.OK, "Information", "Failed to create quote preview."))
        errorCodes.Add("140", AddError("140", MessageBoxIcon.Warning, MessageBoxButtons.OK, "Warning", "Failed to open cover letter."))
        errorCodes.Add("141", AddError("141", MessageBoxIcon.Warning, MessageBoxButtons.OK, "Warning", "Failed to open default cover letter."))
        errorCodes.Add("142", AddError("142", MessageBoxIcon.Warning, MessageBoxButtons.OK, "Warning", "Failed to save cover letter."))
        errorCodes.Add("200", AddError("200", MessageBoxIcon.Warning, MessageBoxButtons.OK, "Warning", "Failed to open document."))
        errorCodes.Add("220", AddError("220", MessageBoxIcon.Information, MessageBoxButtons.OK, "Information", "Please specify at least one recipient (To)."))
        ' This message is the same as the one for "122", but it is a separate entry under its own
        ' key, and each lookup returns only its own entry.
        errorCodes.Add("230", AddError("230", MessageBoxIcon.Warning, MessageBoxButtons.OK, "Warning", "Failed to open quote."))
        errorCodes.Add("231", AddError("231", MessageBoxIcon.Warning, MessageBoxButtons.OK, "Warning", "Unknown printing error has occurred."))
    End Sub

    ''' <summary>
    ''' Builds one entry. The icon and buttons parameters are Integer, so the enum arguments are
    ''' widened to their underlying values and stored as boxed Integers. A caller reading them back
    ''' for MessageBox.Show has to convert them to MessageBoxIcon and MessageBoxButtons again.
    ''' </summary>
    Private Function AddError(ByVal code As String, ByVal icon As Integer, ByVal buttons As Integer, ByVal caption As String, ByVal message As String) As Hashtable
        ' Each call makes a new table, so no two entries share state, and changing one returned
        ' entry leaves the others as they were.
        Dim myError As New Hashtable
        myError.Add("code", code)
        myError.Add("icon", icon)
        myError.Add("buttons", buttons)
        ' The shared prefix is added here, so "Warning" is stored as "WelneTra - Warning".
        myError.Add("caption", defaultCaption + " - " + caption)
        ' Unlike the caption, the message is stored exactly as given, with no prefix.
        myError.Add("message", message)
        ' Every entry made here holds exactly these five keys, so a known code never yields
        ' Nothing for any of them.
        Return myError
    End Function

    ''' <summary>
    ''' Default property, so an instance can be indexed directly by code. Matching is exact on the
    ''' string, so "0100" does not find "100". A Nothing code makes ContainsKey throw
    ''' ArgumentNullException.
    ''' </summary>
    Public Default ReadOnly Property GetError(ByVal errorCode As String) As Hashtable
        Get
            ' The check comes before Item. Without it, a missing key would make Item return
            ' Nothing, and CType would pass Nothing back to the caller. With it, GetError("999")
            ' returns an empty table, and reading its "caption" gives Nothing instead of raising
            ' an error on a null entry.
            If errorCodes.ContainsKey(errorCode) Then
                ' Returns the stored entry itself, so a caller that changes it changes what later
                ' lookups see.
                Return CType(errorCodes.Item(errorCode), Hashtable)
            End If

            ' An unknown code gets a fresh empty table, and reading any of its keys yields
            ' Nothing.
            Return New Hashtable()
        End Get
    End Property

End Class
