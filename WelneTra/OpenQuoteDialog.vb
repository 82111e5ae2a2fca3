' Lets the user pick a stored quote from a database. The constructor opens a connection and fills
' a list view with one row per quote. Selecting a row stores its numeric id in the public quoteId
' field and enables the Open button, and double-clicking closes the form with an OK result. The
' toolbar cycles the list view's display mode and the view menu sets it directly, both keeping the
' menu checks in step with the current mode.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Text
Imports System.Windows.Forms

Partial Public Class OpenQuoteDialog
    Inherits Form

    Private quoteDatabase As Database

    ''' <summary>
    ''' Holds the id of the selected row; it stays 0 until a row is selected after LoadQuotes runs.
    ''' </summary>
    Public quoteId As Integer

    Public Sub New(ByVal path As String)
        MyBase.New()

        '
        ' Required for Windows Form Designer support
        '
        InitializeComponent()

        quoteDatabase = New Database(path, Database.ConnectionType.ModifyQuote)

        ' Must follow the database setup, since LoadQuotes queries through quoteDatabase's
        ' connection.
        LoadQuotes()
    End Sub

    ''' <summary>
    ''' Any toolbar button advances the cycle LargeIcon, List, Details, then back to LargeIcon; any
    ''' other view is left as it is with no menu item checked.
    ''' </summary>
    Private Sub Click_ToolBar(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick

        MenuItem_Details.Checked = False
        MenuItem_List.Checked = False
        MenuItem_Icons.Checked = False

        If ListView.View = View.LargeIcon Then

            ListView.View = View.List

            MenuItem_List.Checked = True


        ElseIf ListView.View = View.List Then

            ListView.View = View.Details

            MenuItem_Details.Checked = True


        ElseIf ListView.View = View.Details Then

            ListView.View = View.LargeIcon

            MenuItem_Icons.Checked = True

        End If

    End Sub

    ''' <summary>
    ''' Chooses the view by the clicked item's caption text, so a caption other than these three
    ''' clears every check and leaves the view unchanged.
    ''' </summary>
    Private Sub Click_View(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Details.Click, MenuItem_List.Click, MenuItem_Icons.Click

        Dim clickedItem As MenuItem = CType(sender, MenuItem)

        MenuItem_Details.Checked = False
        MenuItem_List.Checked = False
        MenuItem_Icons.Checked = False

        If clickedItem.Text = "Details" Then

            ListView.View = View.Details

            MenuItem_Details.Checked = True


        ElseIf clickedItem.Text = "List" Then

            ListView.View = View.List

            MenuItem_List.Checked = True

        ElseIf clickedItem.Text = "Icons" Then

            ListView.View = View.LargeIcon

            MenuItem_Icons.Checked = True

        End If

    End Sub

    ''' <summary>
    ''' Closes with OK even if no row is selected, in which case quoteId is still 0.
    ''' </summary>
    Private Sub DoubleClick_ListView(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView.DoubleClick

        DialogResult = DialogResult.OK

        Close()

    End Sub

    Public Sub LoadQuotes()

        quoteId = 0

        ' The fourth slot carries the id as text with no header column; the selection handler
        ' reads it back from SubItems(3).
        Dim item(3) As String

        ' Columns and rows are appended without clearing, so each call adds to what the list
        ' already shows.
        ListView.Columns.Add("Name", 250, HorizontalAlignment.Left)
        ListView.Columns.Add("Size", 75, HorizontalAlignment.Right)
        ListView.Columns.Add("Date Modified", 125, HorizontalAlignment.Left)

        Dim reader As OleDbDataReader
        ' Scales pdfSize by .001 for display, so 153600 becomes "154 KB".
        Dim cmdStr As String = "SELECT quoteId, ci_firstName, ci_middleInitial, ci_lastName, FORMAT(pdfSize*.001, '#,##0 KB'), FORMAT(revisedDate, 'm/dd/yyyy h:nn AM/PM') FROM quote"

        Using sqlComm As New OleDbCommand(cmdStr, quoteDatabase.connection)

            reader = sqlComm.ExecuteReader

            Try

                If reader.HasRows Then

                    While reader.Read

                        ' Builds "Last, First M. (Quote #12)"; Convert.ToString turns a null
                        ' middle initial into an empty string, so the initial is skipped.
                        item(0) = reader.GetString(3) & ", " & reader.GetString(1)

                        If Not Convert.ToString(reader.GetValue(2)) = "" Then
                            item(0) &= " " & reader.GetString(2) & "."
                        End If

                        item(0) &= " (Quote #" & reader.GetInt32(0).ToString & ")"

                        item(1) = reader.GetString(4)
                        item(2) = reader.GetString(5)
                        item(3) = reader.GetInt32(0).ToString

                        Dim listitem As New ListViewItem(item, 0)

                        ListView.Items.Add(listitem).Tag = reader.GetInt32(0).ToString

                    End While

                End If

            Finally
                ' Closes the reader even when a GetString call throws, for example on a null name
                ' column.
                reader.Close()
            End Try

        End Using

    End Sub

    Private Sub SelectedIndexChanged_ListView(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView.SelectedIndexChanged

        If ListView.SelectedIndices.Count > 0 Then

            ' Only the first selected row counts; its hidden id text is parsed back to an integer.
            quoteId = Convert.ToInt32(ListView.Items.Item(ListView.SelectedIndices(0)).SubItems(3).Text)

            TextBox_SelectedQuote.Text = ListView.Items.Item(ListView.SelectedIndices(0)).SubItems(0).Text

            Button_Open.Enabled = True

        End If

    End Sub

End Class
