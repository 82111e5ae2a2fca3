' Runs a form that lists the library documents stored in the rates database and shows a chosen PDF
' inside an embedded WebBrowser. The constructor fills the plan and state combo boxes, then builds
' the document tree. Changing either combo rebuilds the tree using both combos' current values.
' Selecting, double-clicking or using the context menu on a tree node splits the node's Tag to
' find the file, then opens it or copies it elsewhere. The initializing flag is raised around
' every programmatic change to the combos or the tree selection, so their event handlers do not
' react to those changes.
Imports System.IO

Partial Public Class DocumentLibrary
    Enum LibraryMode
        None = 2
        Standalone = 3
        Application = 1
    End Enum
    ''' <summary>
    ''' Set by OpenFile to three strings: the description, the full file path and a trailing empty
    ''' string. SaveFile reads index 1 when no file name is given.
    ''' </summary>
    Private currentDocument As Array
    Private database As Database
    Private delimiter As Char
    Private errors As Errors
    Private IMO As IMO
    Private initializing As Boolean
    Private mode As LibraryMode
    Private registry As Registry

    ''' <summary>
    ''' The mode decides two things: whether the saved registration state filters the first load,
    ''' and whether closing the form ends the process.
    ''' </summary>
    Public Sub New(ByVal IMO As IMO, Optional ByVal mode As LibraryMode = LibraryMode.Application)
        MyBase.new()

        ' While InitializeComponent runs, designer-raised AfterSelect and SelectedIndexChanged
        ' events see initializing and return without doing anything.
        initializing = True
        InitializeComponent()
        initializing = False

        currentDocument = Nothing
        errors = New Errors
        Me.IMO = IMO
        Me.mode = mode
        registry = New Registry
        database = New Database(registry.SavedQuotesPath, Database.ConnectionType.Rates)
        ' Only the Standalone mode gets its own window title. Other modes keep the designer's
        ' title.
        If Me.mode = LibraryMode.Standalone Then
            Me.Text = "WelneTra Document Library"
        End If
        ' The plans combo is filled before the states and the tree because the combo handlers read
        ' each other's SelectedValue.
        DocumentLoadPlans()
        Dim state As String
        state = registry.Registration.Item("state")
        ' In Application mode the state from the registration preselects the state combo and
        ' filters the first tree load. In other modes both start unfiltered.
        If Me.mode = LibraryMode.Application Then
            DocumentLoadStates(state)
            DocumentLoadTree(True, Nothing, state)
        Else
            DocumentLoadStates()
            DocumentLoadTree(True)
        End If
    End Sub
    ''' <summary>
    ''' Any user selection opens the node's document at once. Category and root nodes have no Tag,
    ''' so the empty-string check skips them.
    ''' </summary>
    Private Sub AfterSelect_TreeView(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView.AfterSelect
        If initializing Then
            Return
        End If
        If e.Node.Tag <> "" Then
            ' Tag holds description, relative path and category, so file(1) is appended to
            ' DocumentPath and file(0) becomes the status text.
            Dim file() As String = e.Node.Tag.Split(delimiter)
            Try
                OpenFile(registry.DocumentPath & file(1), file(0))
            Catch ex As Exception
                ShowError("200", ex.Message)
            End Try
        End If
    End Sub
    Private Sub Click_Button_Close(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Close.Click
        CloseFile()
    End Sub
    ''' <summary>
    ''' One handler serves all three File items and tells them apart by comparing the sender's
    ''' reference.
    ''' </summary>
    Private Sub Click_MenuItem_File(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_File_Close.Click, MenuItem_File_Exit.Click, MenuItem_File_Open.Click
        Dim item As MenuItem = CType(sender, MenuItem)
        If item Is MenuItem_File_Close Then
            CloseFile()
        ElseIf item Is MenuItem_File_Exit Then
            CloseFile()
            Me.Close()
        ElseIf item Is MenuItem_File_Open Then
            ' The dialog only accepts existing .pdf files and starts in the library folder. Errors
            ' from OpenFile are shown with code 200.
            Dim fileDialog As New OpenFileDialog
            fileDialog.CheckFileExists = True
            fileDialog.CheckPathExists = True
            fileDialog.Filter = "PDF Files (*.pdf)|*.pdf"
            fileDialog.InitialDirectory = registry.DocumentPath
            If fileDialog.ShowDialog = DialogResult.OK Then
                If fileDialog.FileName <> "" Then
                    Try
                        OpenFile(fileDialog.FileName)
                    Catch ex As Exception
                        ShowError("200", ex.Message)
                    End Try
                End If
            End If
        End If
    End Sub
    Private Sub Click_MenuItem_View(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_View_DocumentTree.Click
        Dim item As MenuItem = CType(sender, MenuItem)
        If item Is MenuItem_View_DocumentTree Then
            ' Checked tracks whether the tree is currently shown, so a checked item means hide and
            ' an unchecked one means show.
            If MenuItem_View_DocumentTree.Checked Then
                DocumentTreeShowHide(ShowOrHide.Hide)
            Else
                DocumentTreeShowHide(ShowOrHide.Show)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Works on TreeView.SelectedNode, which MouseDown_TreeView sets on a right-click before the
    ''' context menu appears.
    ''' </summary>
    Private Sub Click_PDF(ByVal sender As Object, ByVal e As EventArgs) Handles PDF_Save.Click, PDF_Open.Click
        Dim item As MenuItem = CType(sender, MenuItem)
        Dim file() As String = TreeView.SelectedNode.Tag.Split(delimiter)
        If item Is PDF_Open Then
            Try
                OpenFile(registry.DocumentPath & file(1), file(0))
            Catch ex As Exception
                ShowError("200", ex.Message)
            End Try
        ElseIf item Is PDF_Save Then
            ' Save passes the relative path as the suggested file name, so SaveFile does not
            ' depend on currentDocument here.
            SaveFile(registry.DocumentPath & file(1), file(1))
        End If
    End Sub
    ''' <summary>
    ''' Toolbar buttons are matched by their Tag text and forwarded to the menu items with
    ''' PerformClick, so the toolbar and the menu follow the same code path.
    ''' </summary>
    Private Sub Click_ToolBar_Button(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
        If currentDocument Is Nothing Then
            Select Case e.Button.Tag.ToString
                Case "Library"
                    MenuItem_View_DocumentTree.PerformClick()
                Case "Open"
                    MenuItem_File_Open.PerformClick()
            End Select
        Else
            Select Case e.Button.Tag.ToString
                Case "Library"
                    MenuItem_View_DocumentTree.PerformClick()
                Case "Open"
                    MenuItem_File_Open.PerformClick()
            End Select
        End If
    End Sub
    ''' <summary>
    ''' The connection is disposed on every close. In Standalone mode the registry is also disposed
    ''' and End stops the whole process.
    ''' </summary>
    Private Sub DocumentLibrary_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        CloseFile()
        database.Dispose()
        If mode = LibraryMode.Standalone Then
            registry.Dispose()
            End
        End If
    End Sub
    ''' <summary>
    ''' Fills the plan combo with two fixed entries and then each active plan type linked to an
    ''' active document for this IMO or for no IMO. A null dlimo.imo comes from the LEFT JOIN when
    ''' the document has no IMO restriction.
    ''' </summary>
    Private Sub DocumentLoadPlans(Optional ByVal planTypeId As String = Nothing)
        Dim params As New ArrayList
        params.Add(New Parameter("Choose Plan...", "-"))
        params.Add(New Parameter("Show All", "All"))
        Dim reader As OleDb.OleDbDataReader
        Dim CommandText As String = "SELECT DISTINCT pt.name, pt.planTypeId " & _
                                    "FROM " & _
                                        "(((rates_document_library dl " & _
                                            "INNER JOIN rates_document_library_planTypes dlpt ON dl.documentId = dlpt.documentId) " & _
                                            "LEFT JOIN rates_document_library_IMOs dlimo ON dl.documentId = dlimo.documentId) " & _
                                            "INNER JOIN rates_plan_types pt ON dlpt.planTypeId = pt.planTypeId) " & _
                                    "WHERE dl.isActive = 1 AND pt.isActive = 1 AND (dlimo.imo is null OR dlimo.imo = '" & IMO.ToString & "') " & _
                                    "ORDER BY pt.name"
        Dim command As New OleDb.OleDbCommand(CommandText, database.connection)
        reader = command.ExecuteReader
        ' With no matching plans the reader is closed and the combo is left unbound.
        If reader.HasRows Then
            Do While reader.Read
                params.Add(New Parameter(reader.GetString(reader.GetOrdinal("name")), reader.GetInt32(reader.GetOrdinal("planTypeId")).ToString))
            Loop
        Else
            reader.Close()
            Return
        End If
        reader.Close()
        ' Binding a DataSource raises SelectedIndexChanged. initializing keeps the handler from
        ' rebuilding the tree while the combo is being set up.
        initializing = True
        ComboBox_PlanTypeId.DataSource = params
        ComboBox_PlanTypeId.DisplayMember = "DisplayMember"
        ComboBox_PlanTypeId.ValueMember = "ValueMember"
        ' The value is matched against ValueMember, which holds the planTypeId as a string.
        If Not planTypeId Is Nothing Then
            ComboBox_PlanTypeId.SelectedValue = planTypeId
        End If
        initializing = False
    End Sub
    ''' <summary>
    ''' Fills the state combo with the two fixed entries and then each distinct non-empty state of
    ''' an active document visible to this IMO. Display text and value are the same state string.
    ''' </summary>
    Private Sub DocumentLoadStates(Optional ByVal state As String = Nothing)
        Dim params As New ArrayList
        params.Add(New Parameter("Choose State...", "-"))
        params.Add(New Parameter("Show All", "All"))
        Dim reader As OleDb.OleDbDataReader
        Dim CommandText As String = "SELECT DISTINCT dl.state " & _
                                    "FROM rates_document_library dl LEFT JOIN rates_document_library_IMOs dlimo ON dl.documentId = dlimo.documentId " & _
                                    "WHERE dl.isActive = 1 AND dl.state <> '' AND dl.state is not null AND (dlimo.imo is null OR dlimo.imo = '" & IMO.ToString & "') " & _
                                    "ORDER BY dl.state"
        Dim command As New OleDb.OleDbCommand(CommandText, database.connection)
        reader = command.ExecuteReader
        If reader.HasRows Then
            Do While reader.Read
                params.Add(New Parameter(reader.GetString(0), reader.GetString(0)))
            Loop
        Else
            reader.Close()
            Return
        End If
        reader.Close()
        initializing = True
        ComboBox_State.DataSource = params
        ComboBox_State.DisplayMember = "DisplayMember"
        ComboBox_State.ValueMember = "ValueMember"
        ' If the requested state has no matching entry, SelectedValue reads back as Nothing, and
        ' the combo falls back to the "Choose State..." placeholder.
        If Not state Is Nothing Then
            ComboBox_State.SelectedValue = state
            If ComboBox_State.SelectedValue Is Nothing Then
                ComboBox_State.SelectedValue = "-"
            End If
        End If
        initializing = False
    End Sub
    ''' <summary>
    ''' Rebuilds the whole tree from the database. Passing Nothing for planTypeId or state leaves
    ''' that filter out. The old tree is only replaced when the query returns rows.
    ''' </summary>
    Private Sub DocumentLoadTree(Optional ByVal initialLoad As Boolean = False, Optional ByVal planTypeId As String = Nothing, Optional ByVal state As String = Nothing)
        Me.Cursor = Cursors.AppStarting
        currentDocument = Nothing
        Dim docs As Hashtable
        Dim category As String
        Dim categoryNode As TreeNode
        Dim categories As Hashtable
        Dim libraryNode As TreeNode
        Dim document As String
        Dim documents As Hashtable
        Dim documentNode As TreeNode
        Dim reader As OleDb.OleDbDataReader
        Dim CommandText As String
        Dim command As OleDb.OleDbCommand
        Dim filter As String = Nothing
        Dim filterValues As New ArrayList
        categories = New Hashtable
        libraryNode = New TreeNode("Document Library")
        ' The IMO value is written straight into the SQL. Plan and state use OleDb '?'
        ' placeholders, which bind by position, so filterValues must be added in the same order as
        ' the placeholders appear.
        filter = "WHERE dl.isActive = 1"
        filter = filter & " AND (dlimo.imo is null OR dlimo.imo = '" & IMO.ToString & "')"
        If Not planTypeId Is Nothing Then
            filter = filter & " AND dlpt.planTypeId = ?"
            filterValues.Add(CInt(planTypeId))
        End If
        ' Documents with no state always pass the state filter. For example, plan "5" and state
        ' "TX" produce two placeholders bound to 5 and "TX", in that order.
        If Not state Is Nothing Then
            filter = filter & " AND (dl.state is null OR dl.state = '' OR dl.state = ?)"
            filterValues.Add(state)
        End If
        CommandText = "SELECT DISTINCT dlc.name As category, dl.name, dl.description, dl.file, dl.state " & _
                        "FROM (((rates_document_library dl " & _
                        "INNER JOIN rates_document_library_categories dlc ON dl.categoryId = dlc.categoryId) " & _
                        "LEFT JOIN rates_document_library_planTypes dlpt ON dl.documentId = dlpt.documentId) " & _
                        "LEFT JOIN rates_document_library_IMOs dlimo ON dl.documentId = dlimo.documentId)"
        CommandText = CommandText & filter
        CommandText = CommandText & " ORDER BY dlc.name, dl.name"
        command = New OleDb.OleDbCommand(CommandText, database.connection)
        For Each value As Object In filterValues
            command.Parameters.AddWithValue("?", value)
        Next
        reader = command.ExecuteReader
        ' Rows are grouped into category to name to description and path tables.
        If reader.HasRows Then
            Try
                Do While reader.Read
                    ' A row whose file is not on disk under DocumentPath is skipped. If every row
                    ' is skipped, the tree is rebuilt holding only the root node.
                    If File.Exists(registry.DocumentPath & reader.GetString(reader.GetOrdinal("file"))) Then
                        If Not categories.ContainsKey(reader.GetString(reader.GetOrdinal("category"))) Then
                            categories.Add(reader.GetString(reader.GetOrdinal("category")), New Hashtable)
                        End If
                        docs = categories.Item(reader.GetString(reader.GetOrdinal("category")))
                        documents = New Hashtable
                        documents.Add("description", reader.GetString(reader.GetOrdinal("description")))
                        documents.Add("path", reader.GetString(reader.GetOrdinal("file")))
                        ' Two documents with the same name in one category share one entry, and
                        ' the later row replaces the earlier one.
                        docs.Item(reader.GetString(reader.GetOrdinal("name"))) = documents
                    End If
                Loop
            Catch
                ' The reader is closed before the exception is rethrown so the connection is not
                ' left with an open reader.
                reader.Close()
                Throw
            End Try
        Else
            Me.Cursor = Cursors.Arrow
            reader.Close()
            ' The status bar reports the state that matched nothing, and the current tree stays as
            ' it is.
            If Not state Is Nothing Then
                StatusBarPanel_Help.Text = "No " & state & " documents found"
            End If
            ' On the first load an empty filtered result falls back to one unfiltered load.
            ' initialLoad is False on that call, so this fallback cannot repeat.
            If initialLoad Then
                DocumentLoadTree(False)
            End If
            Return
        End If
        reader.Close()
        ' Categories and documents are listed in Hashtable key order, which does not follow the
        ' query's ORDER BY.
        For Each category In categories.Keys
            docs = categories.Item(category)
            categoryNode = New TreeNode(category)
            For Each document In docs.Keys
                documentNode = New TreeNode(document)
                documentNode.ImageIndex = 8
                documentNode.SelectedImageIndex = 8
                ' The Tag is built as description, path and category joined by delimiter. The
                ' Split calls in the open and save handlers depend on this order.
                documentNode.Tag = categories.Item(category).Item(document).Item("description") & delimiter & _
                    categories.Item(category).Item(document).Item("path") & delimiter & category
                documentNode.ContextMenu = ContextMenu_PDF
                categoryNode.Nodes.Add(documentNode)
            Next
            libraryNode.Nodes.Add(categoryNode)
        Next
        ' The old nodes are cleared only now, after the new tree has been fully built.
        TreeView.Nodes.Clear()
        TreeView.Nodes.Add(libraryNode)
        TreeView.ExpandAll()
        Me.Cursor = Cursors.Arrow
        StatusBarPanel_Help.Text = "Ready"
    End Sub
    ''' <summary>
    ''' Sets the menu check mark and makes Panel2's visibility follow it, so the check always shows
    ''' whether the tree is visible.
    ''' </summary>
    Public Sub DocumentTreeShowHide(ByVal showHide As ShowOrHide)
        Select Case showHide
            Case ShowOrHide.Hide
                MenuItem_View_DocumentTree.Checked = False
            Case ShowOrHide.Show
                MenuItem_View_DocumentTree.Checked = True
        End Select
        Panel2.Visible = MenuItem_View_DocumentTree.Checked
    End Sub
    ''' <summary>
    ''' Disposes the current viewer. Any exception from Dispose is ignored so that closing never
    ''' fails. OpenFile creates a new viewer afterwards.
    ''' </summary>
    Private Sub CloseFile()
        Try
            WebBrowser.Dispose()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Throws if the file is missing. Callers catch the exception and report it with code 200. The
    ''' status bar shows the description, or the bare file name when the description is empty.
    ''' </summary>
    Public Sub OpenFile(ByVal file As String, Optional ByVal description As String = "")
        StatusBarPanel_Help.Text = "Loading " & file & "..."
        If System.IO.File.Exists(file) Then
            Try
                ' The previous viewer is disposed before the new one is created and added to
                ' Panel3.
                CloseFile()
                NewWebBrowser(file)
                Button_Close.Visible = True
                MenuItem_File_Close.Enabled = True
            Catch ex As Exception
                Throw ex
            End Try
        Else
            Throw New Exception("Failed to open " & file)
        End If
        If description <> "" Then
            StatusBarPanel_Help.Text = description
        Else
            StatusBarPanel_Help.Text = Path.GetFileName(file)
        End If
        ' Splitting "desc|path|" gives three elements, with the full path at index 1, written here
        ' with | standing for delimiter.
        currentDocument = (description & delimiter & file & delimiter).Split(delimiter)
    End Sub
    Private Sub SaveFile(ByVal sourceFile As String, Optional ByVal saveFileName As String = "")
        ' With no suggested name, the name comes from the open document. With no open document,
        ' nothing happens.
        If saveFileName = "" Then
            If currentDocument Is Nothing Then
                Return
            Else
                saveFileName = Path.GetFileName(currentDocument(1))
            End If
        End If
        Dim fileDialog As New SaveFileDialog
        Dim action As DialogResult
        fileDialog.AddExtension = True
        fileDialog.CheckFileExists = False
        fileDialog.CheckPathExists = True
        fileDialog.FileName = saveFileName
        fileDialog.Filter = "PDF Files (*.pdf)|*.pdf"
        fileDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        fileDialog.OverwritePrompt = True
        fileDialog.Title = "Save"
        ' The copy overwrites the target. The dialog has already asked before any existing file is
        ' replaced.
        If fileDialog.ShowDialog = DialogResult.OK Then
            If fileDialog.FileName <> "" Then
                Try
                    File.Copy(sourceFile, fileDialog.FileName, True)
                Catch
                    ' action starts as None so the loop shows the message at least once. A
                    ' successful retry sets OK, and the next pass exits. Cancel exits at once. A
                    ' failed retry shows the message again.
                    action = DialogResult.None
                    Do
                        If action = DialogResult.OK Then
                            Exit Do
                        End If
                        action = MessageBox.Show("Failed to copy file: " & sourceFile & " to: " & fileDialog.FileName, "Save Error", MessageBoxButtons.RetryCancel, MessageBoxIcon.Error)
                        If action = DialogResult.Retry Then
                            Try
                                File.Copy(sourceFile, fileDialog.FileName, True)
                                action = DialogResult.OK
                            Catch
                            End Try
                        ElseIf action = DialogResult.Cancel Then
                            Exit Do
                        End If
                    Loop
                End Try
                fileDialog.Dispose()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens a fixed web page with the system's default handler for the address.
    ''' </summary>
    Private Sub LinkClicked_LinkLabel_Acrobat(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel_Acrobat.LinkClicked
        System.Diagnostics.Process.Start("http://www.adobe.com/products/acrobat/readstep2.html")
    End Sub
    ''' <summary>
    ''' Swaps Button_Close's image by pointer state: 2 while pressed, 1 on hover, 0 after the
    ''' pointer leaves.
    ''' </summary>
    Private Sub MouseDown_Button_Close(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button_Close.MouseDown
        Button_Close.ImageIndex = 2
    End Sub
    Private Sub MouseHover_Button_Close(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Close.MouseHover
        Button_Close.ImageIndex = 1
    End Sub
    Private Sub MouseLeave_Button_Close(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Close.MouseLeave
        Button_Close.ImageIndex = 0
    End Sub
    ''' <summary>
    ''' A right-click selects the node under the pointer so the context menu acts on it.
    ''' initializing stops AfterSelect from opening that document.
    ''' </summary>
    Private Sub MouseDown_TreeView(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            initializing = True
            TreeView.SelectedNode = TreeView.GetNodeAt(e.Location)
            initializing = False
        End If
    End Sub
    ''' <summary>
    ''' Reopens the selected document even when it is already selected. Nodes without a Tag, such as
    ''' categories, are ignored.
    ''' </summary>
    Private Sub MouseDoubleClick_TreeView(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TreeView.MouseDoubleClick
        If TreeView.SelectedNode Is Nothing OrElse TreeView.SelectedNode.Tag Is Nothing Then
            Return
        End If
        Dim file() As String = TreeView.SelectedNode.Tag.Split(delimiter)
        Try
            OpenFile(registry.DocumentPath & file(1), file(0))
        Catch ex As Exception
            ShowError("200", ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a new viewer each time because CloseFile disposes the previous one. It navigates to
    ''' the local file path and docks the viewer to fill Panel3.
    ''' </summary>
    Private Sub NewWebBrowser(ByVal file As String)
        WebBrowser = New WebBrowser
        WebBrowser.AllowNavigation = False
        WebBrowser.AllowWebBrowserDrop = False
        WebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        WebBrowser.IsWebBrowserContextMenuEnabled = False
        WebBrowser.Location = New System.Drawing.Point(0, 0)
        WebBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        WebBrowser.Name = "WebBrowser"
        WebBrowser.Navigate(file)
        WebBrowser.Size = New System.Drawing.Size(539, 495)
        WebBrowser.TabIndex = 7
        WebBrowser.Visible = True
        WebBrowser.WebBrowserShortcutsEnabled = False
        Panel3.Controls.Add(WebBrowser)
    End Sub
    ''' <summary>
    ''' Rebuilds the tree from the chosen plan together with the current state. For example, plan
    ''' "All" with state "TX" calls DocumentLoadTree(False, Nothing, "TX"). The placeholder "-"
    ''' leaves the tree unchanged.
    ''' </summary>
    Private Sub SelectedIndexChanged_ComboBox_Plan(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_PlanTypeId.SelectedIndexChanged
        If initializing Then
            Return
        End If
        Dim state As String = ComboBox_State.SelectedValue
        ' Both "-" and "All" in the other combo mean that no state filter is applied.
        If state = "-" Or state = "All" Then
            state = Nothing
        End If
        If ComboBox_PlanTypeId.SelectedValue = "-" Then

        ElseIf ComboBox_PlanTypeId.SelectedValue = "All" Then
            DocumentLoadTree(False, Nothing, state)
        Else
            DocumentLoadTree(False, ComboBox_PlanTypeId.SelectedValue, state)
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the plan handler. The plan combo's current value is kept, and the state filter is
    ''' set from this combo's selection.
    ''' </summary>
    Private Sub SelectedIndexChanged_ComboBox_State(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_State.SelectedIndexChanged
        If initializing Then
            Return
        End If
        Dim planTypeId As String = ComboBox_PlanTypeId.SelectedValue
        If planTypeId = "-" Or planTypeId = "All" Then
            planTypeId = Nothing
        End If
        If ComboBox_State.SelectedValue = "-" Then

        ElseIf ComboBox_State.SelectedValue = "All" Then
            DocumentLoadTree(False, planTypeId)
        Else
            DocumentLoadTree(False, planTypeId, ComboBox_State.SelectedValue)
        End If
    End Sub
    ''' <summary>
    ''' Looks up the code's stored caption, message, buttons and icon. A code with no stored entry
    ''' falls back to a generic error that shows the code and the exception text.
    ''' </summary>
    Private Sub ShowError(ByVal errorCode As String, ByVal exception As String)
        Dim err As Hashtable
        err = errors.GetError(errorCode)
        If Not err Is Nothing Then
            ' Question and Information messages show only the stored message, without the code
            ' or exception text.
            If err.Item("icon") = MessageBoxIcon.Question Or err.Item("icon") = MessageBoxIcon.Information Then
                MessageBox.Show(err.Item("message"), err.Item("caption"), CType(err.Item("buttons"), MessageBoxButtons), CType(err.Item("icon"), MessageBoxIcon))
            Else
                MessageBox.Show("Error Code " & errorCode & " - " & err.Item("message") & vbCrLf & vbCrLf & exception, err.Item("caption"), CType(err.Item("buttons"), MessageBoxButtons), CType(err.Item("icon"), MessageBoxIcon))
            End If
        Else
            MessageBox.Show("Error Code " & errorCode & " - " & "Unknown Application Error" & vbCrLf & vbCrLf & exception, "Unknown Application Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
End Class
