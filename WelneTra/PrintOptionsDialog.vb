''' <summary>
''' Lets the user pick which library documents, cover letter and quote setting go with a proposal,
''' and keeps those choices in the Friend fields forms, proposalCover, proposalCoverText and
''' proposalQuote. The constructor sets defaults, then AddForms fills the table with the documents
''' that match the state, IMO and plan type. Checkbox events add or remove entries in forms, and a
''' double-click previews a document in one owned PreviewDialog. The cover radio handlers and
''' OpenCustomCoverLetter share the initializing flag, so that setting a radio button in code does
''' not run the handler again.
''' </summary>
Public Class PrintOptionsDialog

    Public Sub New(ByRef database As Database, ByRef registry As Registry, ByVal IMO As IMO, ByVal state As String, ByVal planId As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Dim lookupParameters As New Parameters

        Me.documentDatabase = database
        Me.forms = New Hashtable
        Me.IMO = IMO
        Me.initializing = False
        ' The plan id is mapped to a plan type id through the nested reverseLookUp table, and an
        ' id missing from that table throws here. AddForms later converts the value with CInt, so
        ' it must be numeric.
        Me.planTypeId = lookupParameters.reverseLookUp.Item("planTypeId").Item(planId)
        Me.proposalCover = 2
        Me.proposalCoverText = ""
        Me.proposalQuote = 0
        Me.settingsRegistry = registry
        Me.state = state

        ' This runs after the fields are set, because the query uses state, IMO and planTypeId,
        ' and the file paths use settingsRegistry.
        Me.AddForms()

        Me.Table_Forms.HeaderRenderer = New XPTable.Renderers.XPHeaderRenderer
    End Sub 'New


#Region " Objects "

    Private documentDatabase As Database
    Private documentLookUp As Hashtable
    Private IMO As IMO
    Friend initializing As Boolean
    Private planTypeId As String
    Private formPreviewDialog As PreviewDialog
    Friend proposalCover As Byte
    Friend proposalCoverText As String
    Friend proposalQuote As SByte
    Private settingsRegistry As Registry
    Private state As String

#End Region

#Region " Public fields "

    Friend forms As Hashtable

#End Region

#Region " Private fields "

    Private tmpPath As String

#End Region


    Private Sub AddForms()

        Me.documentLookUp = New Hashtable

        Me.Table_Forms.BeginUpdate()

        Me.TableModel_Forms.Rows.Clear()

        Dim cell As XPTable.Models.Cell
        Dim description As String
        Dim index As Integer
        Dim row As XPTable.Models.Row
        Dim sqlResult As OleDb.OleDbDataReader
        Dim sqlString As String
        Dim sqlCommand As System.Data.OleDb.OleDbCommand

        ' The LEFT JOINs let a document with no IMO or plan type link match everything. A document
        ' with links is shown only when one link equals the given value. A null or empty state
        ' column also matches any state.
        sqlString = "SELECT dl.documentId, dl.description, dl.file, dl.isApplication, dl.isBrochure FROM ((rates_document_library dl LEFT JOIN rates_document_library_IMOs dlimo ON dl.documentId = dlimo.documentId) LEFT JOIN rates_document_library_planTypes dlpt ON dl.documentId = dlpt.documentId) WHERE (dl.state is null OR dl.state = '' OR dl.state = ?) AND (dlimo.imo is null OR dlimo.imo = ?) AND (dlpt.planTypeId is null OR dlpt.planTypeId = ?) AND dl.includeInProposal = 1 AND dl.isActive = 1"
        sqlCommand = New OleDb.OleDbCommand(sqlString, Me.documentDatabase.connection)
        ' OleDb binds "?" markers by position, not by name, so these three values must be added in
        ' the same order as the markers: state, then imo, then planTypeId. A Nothing state is sent
        ' as an empty string.
        sqlCommand.Parameters.AddWithValue("state", If(Me.state, ""))
        sqlCommand.Parameters.AddWithValue("imo", Me.IMO.ToString)
        sqlCommand.Parameters.AddWithValue("planTypeId", CInt(Me.planTypeId))
        sqlResult = sqlCommand.ExecuteReader
        Try

            index = 1

            If sqlResult.HasRows Then
                Do While sqlResult.Read

                    description = sqlResult.GetString(sqlResult.GetOrdinal("description"))

                    ' The application flag is tested first, so a row flagged as both application
                    ' and brochure is labelled "Consumer Application".
                    If sqlResult.GetByte(sqlResult.GetOrdinal("isApplication")).ToString = "1" Then
                        description = "Consumer Application"
                    ElseIf sqlResult.GetByte(sqlResult.GetOrdinal("isBrochure")).ToString = "1" Then
                        description = "Plan Design Brochure"
                    End If

                    ' Each documentId goes into documentLookUp once, and Hashtable.Add throws if
                    ' the same id is added again.
                    Me.documentLookUp.Add(sqlResult.GetInt32(sqlResult.GetOrdinal("documentId")).ToString, description)
                    cell = New XPTable.Models.Cell(description)
                    ' The cell Tag holds a Parameter made from the documentId and the file path
                    ' under DocumentPath. The check and double-click handlers read this Tag back.
                    cell.Tag = New Parameter(sqlResult.GetInt32(sqlResult.GetOrdinal("documentId")).ToString, Me.settingsRegistry.DocumentPath & sqlResult.GetString(sqlResult.GetOrdinal("file")))
                    cell.ToolTipText = "Double-click to Preview"
                    row = New XPTable.Models.Row
                    row.Cells.Add(cell)
                    Me.TableModel_Forms.Rows.Add(row)

                    index += 1

                Loop
            End If

        Finally
            ' The reader is closed in Finally, so the connection is freed even if reading a row
            ' throws.
            sqlResult.Close()
        End Try

        Me.Table_Forms.EndUpdate()

        ' Rows are sorted by the description column once, after all rows have been added.
        Me.Table_Forms.Sort(0)

    End Sub

    Private Sub CheckedChanged_RadioButton_Cover(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButton_Cover3.CheckedChanged, RadioButton_Cover2.CheckedChanged, RadioButton_Cover1.CheckedChanged

        If Me.initializing Then Exit Sub

        Dim selectedRadioButton As RadioButton

        selectedRadioButton = CType(sender, RadioButton)

        ' CheckedChanged also fires for the button that loses its check, so only the newly checked
        ' button is handled.
        If Not selectedRadioButton.Checked Then Exit Sub

        ' The radio button's Tag holds the cover choice. A tag of 1 takes the custom-letter path
        ' and opens the file browser at once.
        Me.proposalCover = CByte(selectedRadioButton.Tag)

        If Me.proposalCover = "1" Then

            Me.Button_Cover2.Enabled = True
            Me.TextBox_Cover2.Text = ""

            ' Prompt user to browse for custom cover letter
            Me.OpenCustomCoverLetter()

        Else

            ' Any other cover choice drops the text of a custom letter loaded earlier.
            Me.proposalCoverText = ""

        End If

    End Sub

    Private Sub CheckedChanged_RadioButton_Quote(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButton_Quote1.CheckedChanged, RadioButton_Quote2.CheckedChanged, RadioButton_Quote3.CheckedChanged

        If Me.initializing Then Exit Sub

        Dim selectedRadioButton As RadioButton

        selectedRadioButton = CType(sender, RadioButton)

        ' The quote choice comes straight from the sender's Tag, converted to a signed byte.
        Me.proposalQuote = CSByte(selectedRadioButton.Tag)

    End Sub

    Private Sub CellCheckChanged_Table_Forms(ByVal sender As Object, ByVal e As XPTable.Events.CellCheckBoxEventArgs) Handles Table_Forms.CellCheckChanged

        ' Only cells that AddForms tagged with a Parameter change the forms table.
        If e.Cell.Tag Is Nothing Then Exit Sub

        Dim formParameter As Parameter

        formParameter = CType(e.Cell.Tag, Parameter)

        If e.Cell.Checked Then

            ' forms maps the Tag's DisplayMember to its ValueMember. The ContainsKey checks stop
            ' Add from throwing on a repeated check and Remove from acting on a key that is not
            ' there.
            If Not Me.forms.ContainsKey(formParameter.DisplayMember) Then
                Me.forms.Add(formParameter.DisplayMember, formParameter.ValueMember)
            End If

        Else

            If Me.forms.ContainsKey(formParameter.DisplayMember) Then
                Me.forms.Remove(formParameter.DisplayMember)
            End If

        End If

    End Sub

    Private Sub DoubleClick_Table_Forms(ByVal sender As Object, ByVal e As System.EventArgs) Handles Table_Forms.DoubleClick

        If Me.TableModel_Forms.Selections.SelectedItems.Length = 0 Then Exit Sub

        ' The first cell of the first selected row is used. Its Tag's ValueMember is passed as the
        ' file name to open, and the cell text is used as the description.
        Me.Preview(Me.TableModel_Forms.Selections.SelectedItems(0).SelectedItems(0).Tag.ValueMember, Me.TableModel_Forms.Selections.SelectedItems(0).SelectedItems(0).Text)

    End Sub

    Private Sub Click_Button_Cover_Custom(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Cover2.Click

        Me.OpenCustomCoverLetter()

    End Sub

    Private Sub OpenCustomCoverLetter()

        Dim customCoverLetterDialog As New OpenFileDialog
        Dim letterTextBox As RichTextBox

        customCoverLetterDialog.CheckFileExists = True
        customCoverLetterDialog.CheckPathExists = True
        customCoverLetterDialog.Filter = "Rich Text Format (*.rtf)|*.rtf"
        customCoverLetterDialog.InitialDirectory = Me.settingsRegistry.CoverLetterPath
        customCoverLetterDialog.Multiselect = False
        customCoverLetterDialog.Title = "Choose Custom Cover Letter"

        If customCoverLetterDialog.ShowDialog = DialogResult.OK Then

            If customCoverLetterDialog.FileName <> "" Then

                letterTextBox = New RichTextBox
                ' The RTF is loaded into a RichTextBox that is never shown, only to get its plain
                ' text, which is stored as the cover letter.
                letterTextBox.LoadFile(customCoverLetterDialog.FileName)
                Me.proposalCoverText = letterTextBox.Text
                ' Only the text after the last backslash is shown, so "C:\Letters\cover.rtf" is
                ' shown as "cover.rtf".
                Me.TextBox_Cover2.Text = customCoverLetterDialog.FileName.Substring(customCoverLetterDialog.FileName.LastIndexOf("\") + 1)

            End If

        Else

            ' The handler skips the button being unchecked. This flag also keeps it from
            ' running for Cover3 here.
            Me.initializing = True
            ' When the dialog is cancelled, Cover3 is selected and the custom controls are
            ' cleared. proposalCover keeps the value set before the dialog opened, because the
            ' handler does not run while initializing is True.
            Me.RadioButton_Cover3.Checked = True
            Me.initializing = False
            Me.Button_Cover2.Enabled = False
            Me.TextBox_Cover2.Text = ""

        End If

    End Sub

    Private Sub Preview(ByVal filename As String, Optional ByVal description As String = "")

        Console.WriteLine("filename = " & filename)

        ' Each branch leaves formPreviewDialog as a new PreviewDialog owned by this form. An open
        ' one is closed and disposed first, so at most one preview is open.
        If Me.formPreviewDialog Is Nothing Then
            Me.formPreviewDialog = New PreviewDialog(PreviewDialog.ViewerMode.Application)
            Me.AddOwnedForm(Me.formPreviewDialog)
        ElseIf Me.formPreviewDialog.IsDisposed Then
            Me.formPreviewDialog = New PreviewDialog(PreviewDialog.ViewerMode.Application)
            Me.AddOwnedForm(Me.formPreviewDialog)
        Else
            Me.formPreviewDialog.Close()
            Me.formPreviewDialog.Dispose()
            Me.formPreviewDialog = New PreviewDialog(PreviewDialog.ViewerMode.Application)
            Me.AddOwnedForm(Me.formPreviewDialog)
        End If

        ' Any exception from opening or showing the file is caught, and the user sees a warning
        ' with the file name instead of an unhandled error.
        Try
            Me.formPreviewDialog.OpenFile(filename, description, 0)
            Me.formPreviewDialog.Show()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Failed to open " & filename, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try

    End Sub

End Class
