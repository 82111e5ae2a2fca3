Imports WelneTra.Update
Imports WelneTra.Download 'download an update
Imports System.Net 'used to download versions list (WelneTra.update.xml)
Imports System.IO
Imports System.Text
Imports System.Threading

Public Class UpdateDialog : Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passes the registry in and copies its settings into the form. It then runs UpdateCheck on
    ''' the UI thread, so the dialog is not returned until the web request finishes or fails.
    ''' </summary>
    Public Sub New(ByRef currentRegistry As Registry)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.appRegistry = currentRegistry
        CheckBox_CheckForUpdates.Checked = Me.appRegistry.CheckForUpdates

        ' Resets the state that the caller reads after the dialog closes. updateAvailable stays
        ' None only until UpdateCheck sets Yes or No.
        haveUpdate = False
        installUpdate = False
        updateAvailable = updateStatus.None

        TextBox_InstalledVersion.Text = Me.appRegistry.CurrentVersion

        UpdateCheck()
    End Sub

    ''' <summary>
    ''' These signatures match DownloadComplete and DownloadProgress, so the worker thread's
    ''' callbacks can be marshalled onto the UI thread through Invoke.
    ''' </summary>
    Private Delegate Sub DownloadCompleteCBD(ByVal status As Boolean)
    Private Delegate Sub DownloadProgressCBD(ByVal bytesRead As Int32, ByVal totalBytes As Int32)
    Private appRegistry As Registry
    Private downloadThread As Threading.Thread

    ''' <summary>
    ''' Appended to TemporaryPath. UpdateCheck writes the downloaded versions list to this file and
    ''' UpdateParse loads it back from the same path.
    ''' </summary>
    Private Const xmlFilename As String = "~WelneTra.update.xml"

    Public updateAvailable As updateStatus
    ''' <summary>
    ''' installUpdate becomes True only after a successful download. haveUpdate also decides the
    ''' DialogResult in UpdateDialog_Closing.
    ''' </summary>
    Public haveUpdate, installUpdate As Boolean 'public variable to highlight if update was downloaded
    ''' <summary>
    ''' Set only by UpdateParse when a newer entry is found. UpdateGet reads its ApplicationURL.
    ''' </summary>
    Private newVersion As WelneTra.Update.Version 'global variable used to store the version information for update
    Public appFilename As String

    Public Enum updateStatus
        None = -1
        No = 0
        Yes = 1
    End Enum

    ''' <summary>
    ''' The setting is written to the registry as soon as the box changes, not when the dialog
    ''' closes.
    ''' </summary>
    Private Sub CheckedChanged_CheckBox_CheckForUpdates(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_CheckForUpdates.CheckedChanged
        Me.appRegistry.CheckForUpdates = CheckBox_CheckForUpdates.Checked
    End Sub

    Private Sub Click_Button_Cancel(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        ' Stops an unfinished download, and any exception from Abort is ignored. Afterwards the
        ' buttons return to their pre-download layout.
        If Not downloadThread Is Nothing Then
            Try
                downloadThread.Abort()
            Catch ex As System.Exception
            End Try
        End If
        Button_Cancel.Visible = False
        Button_Update.Visible = True
        Label_Status.Text = "Update cancelled"
        ProgressBar.Value = 0
        haveUpdate = False
    End Sub

    Private Sub Click_Button_Close(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Close.Click
        Me.Close()
    End Sub

    Private Sub Click_Button_Update(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Update.Click
        UpdateGet()
    End Sub

    ''' <summary>
    ''' Runs on the UI thread by way of DownloadCompleteCallback. On success it records
    ''' installUpdate and closes the form; on failure the dialog stays open so the user can retry.
    ''' </summary>
    Private Sub DownloadComplete(ByVal status As Boolean)
        Button_Cancel.Visible = False
        Button_Close.Enabled = True
        Button_Update.Visible = True
        ProgressBar.Value = 0
        haveUpdate = status
        If haveUpdate = True Then
            Label_Status.Text = "Update downloaded successfully"
            MessageBox.Show("Update has been downloaded. To apply the update, WelneTra must be closed.", "WelneTra - Download Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
            installUpdate = True
            ' With haveUpdate True, UpdateDialog_Closing leaves DialogResult unchanged instead of
            ' forcing Cancel.
            Me.Close()
        Else
            Label_Status.Text = "Update failed or was cancelled"
        End If
    End Sub

    Private Sub DownloadCompleteCallback(ByVal status As Boolean)
        ' Marshals only when called off the UI thread. A call made on the UI thread does nothing,
        ' because there is no Else branch.
        If Me.InvokeRequired = True Then
            Dim callback As New DownloadCompleteCBD(AddressOf DownloadComplete)
            Me.Invoke(callback, New Object() {status})
        End If
    End Sub

    Private Sub DownloadProgress(ByVal bytesRead As Int32, ByVal totalBytes As Int32)
        ' A zero total is skipped to avoid dividing by zero. For example, 2,000,000 of 10,000,000
        ' bytes sets the bar to 20 and the label to "2 MB of 10 MB transferred (20.0%)".
        If totalBytes > 0 Then
            Me.ProgressBar.Value = CInt(bytesRead / totalBytes * 100)
            Label_Status.Text = String.Format("{0:#,##0 MB} of {1:#,##0 MB} transferred ({2:0.0}%)", bytesRead * 0.000001, totalBytes * 0.000001, bytesRead / totalBytes * 100)
        End If
    End Sub

    Private Sub DownloadProgressCallback(ByVal bytesRead As Int32, ByVal totalBytes As Int32)
        ' Same pattern as DownloadCompleteCallback, so progress reports reach DownloadProgress
        ' only when they come from the download thread.
        If Me.InvokeRequired = True Then
            Dim callback As New DownloadProgressCBD(AddressOf DownloadProgress)
            Me.Invoke(callback, New Object() {bytesRead, totalBytes})
        End If
    End Sub

    Private Sub UpdateCheck()
        'check for an available update
        'read in the online WelneTra.update.xml into memory
        Try
            Label_Status.Text = "Checking for updates..."

            ' GetResponse throws on network or HTTP errors. Those errors land in the Catch below,
            ' which marks no update available.
            Dim request As HttpWebRequest = CType(System.Net.WebRequest.Create(Me.appRegistry.CheckForUpdatesURL), HttpWebRequest)
            Dim response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
            Dim WebStream As Stream
            Dim WebStreamRead As StreamReader
            Dim WebStreamWrite As StreamWriter
            Dim webString As String
            If request.HaveResponse = True Then
                WebStream = response.GetResponseStream()
                WebStreamRead = New StreamReader(WebStream, Encoding.UTF8)
                ' The whole response is copied into the temporary file, replacing any earlier
                ' copy, because UpdateParse reads from that file rather than from the stream.
                WebStreamWrite = File.CreateText(Me.appRegistry.TemporaryPath & xmlFilename)
                webString = WebStreamRead.ReadToEnd
                WebStreamWrite.WriteLine(webString)
                WebStreamWrite.Close()
                WebStreamRead.Close()
                WebStream.Close()

                UpdateParse() 'if xml file was downloaded well, use it to query for update
            Else
                updateAvailable = updateStatus.No
                Label_Status.Text = "Could not download available updates"
            End If
        Catch ex As System.Exception
            ' UpdateParse does not catch its own version-parsing errors. A malformed version
            ' string therefore also ends up here, with the "Could not download" message.
            updateAvailable = updateStatus.No
            Label_Status.Text = "Could not download available updates"
        End Try
    End Sub

    Private Sub UpdateGet()
        ' newVersion is set only when UpdateParse finds an update, and that is also the only place
        ' that enables Button_Update.
        appFilename = System.IO.Path.GetFileName(newVersion.ApplicationURL)

        ' The downloader saves the file under its URL's file name in the temporary folder and
        ' reports back through the two wrapper callbacks.
        Dim web As New WelneTra.Download.WebDownload
        web.completeCallback = New WelneTra.Download.DownloadCompleteHandler(AddressOf DownloadCompleteCallback)
        web.progressCallback = New WelneTra.Download.DownloadProgressHandler(AddressOf DownloadProgressCallback)
        web.saveFileTo = Me.appRegistry.TemporaryPath & appFilename
        web.sourceURL = Me.newVersion.ApplicationURL

        Button_Cancel.Visible = True
        ' Close stays disabled during the download. Cancel or a completion callback is what
        ' re-enables the controls.
        Button_Close.Enabled = False
        Button_Update.Visible = False

        ' web.Start runs on this worker thread, so its callbacks arrive off the UI thread. Cancel
        ' and Closing keep this reference so they can abort the thread.
        downloadThread = New Threading.Thread(AddressOf web.Start)
        downloadThread.Start()
    End Sub

    Private Sub UpdateParse()
        'parse the database of online versions and see if there is a version to update to
        'get the current local version of the programme
        Dim localVer(3) As Int32
        ' The installed version needs at least three numeric dot-separated parts, and any fourth
        ' part is ignored. Fewer parts, or non-numeric ones, throw back to UpdateCheck.
        Dim localVerSplit As Array = Me.appRegistry.CurrentVersion.Split(".")
        localVer(0) = Convert.ToInt32(localVerSplit(0))
        localVer(1) = Convert.ToInt32(localVerSplit(1))
        localVer(2) = Convert.ToInt32(localVerSplit(2))
        Dim remoteVerSplit As Array
        Dim remoteVer(3) As Int32
        Dim newApplication As WelneTra.Update.Version = Nothing

        Dim root As WelneTra.Update.WelneTra 'root object
        Try
            ' If loading fails, the method reports the error and returns without comparing any
            ' versions.
            root = WelneTra.Update.SerializableData.Load(Me.appRegistry.TemporaryPath & xmlFilename) 'read the WelneTra.update.xml file into an object
        Catch ex As System.Exception
            Me.haveUpdate = False
            Me.updateAvailable = updateStatus.No
            Label_Status.Text = "Unknown error occurred while reading updates"
            Exit Sub
        End Try

        'read the update
        If root.HaveVersion = True Then
            ' The first entry newer than the installed version is taken, not necessarily the
            ' newest one, so the order of the list matters.
            For Each item As WelneTra.Update.Version In root.Versions 'for each version read from the WelneTra.update.xml file
                ' Entries with an empty version or URL are skipped without parsing.
                If Not item.AvailableVersion = "" And Not item.ApplicationURL = "" Then 'if information actually exists
                    'get the remote version
                    remoteVerSplit = item.AvailableVersion.Split(".")
                    ' These parts feed the comparison below, where And binds tighter than Or.
                    ' Against local 1.2.3, remote 1.3.0 matches on equal major and higher minor,
                    ' while 1.2.3 or 1.1.9 match no clause.
                    remoteVer(0) = Convert.ToInt32(remoteVerSplit(0))
                    remoteVer(1) = Convert.ToInt32(remoteVerSplit(1))
                    remoteVer(2) = Convert.ToInt32(remoteVerSplit(2))

                    'see if remote/online version is higher than local/current version
                    If localVer(0) < remoteVer(0) Or localVer(0) = remoteVer(0) And localVer(1) < remoteVer(1) Or localVer(0) = remoteVer(0) And localVer(1) = remoteVer(1) And localVer(2) < remoteVer(2) Then
                        'if so, we have an update
                        newApplication = item
                        Exit For
                    End If
                End If
            Next
        End If

        ' Only this branch stores newVersion and enables Update. The Else branch leaves both as
        ' they were.
        If Not newApplication Is Nothing Then
            Button_Update.Enabled = True
            Label_Status.Text = "An update is available"
            newVersion = newApplication
            'Version Groupbox
            TextBox_AvailableVersion.Text = newApplication.AvailableVersion
            'Release Notes Groupbox
            RichTextBox_ReleaseNotes.Text = newApplication.ReleaseNotes
            updateAvailable = updateStatus.Yes
        Else
            Label_Status.Text = "No updates are available"
            ' When nothing is newer, the available-version box shows the installed version.
            TextBox_AvailableVersion.Text = Me.appRegistry.CurrentVersion
            updateAvailable = updateStatus.No
        End If
    End Sub

    Private Sub UpdateDialog_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not downloadThread Is Nothing Then
            Try
                ' Closing mid-download aborts the worker thread, so no completion callback is
                ' invoked on a form that is going away.
                downloadThread.Abort()
            Catch ex As System.Exception
            End Try
        End If

        ' If no update was downloaded, the caller sees Cancel. After a successful download the
        ' DialogResult is left as it was.
        If haveUpdate = False Then DialogResult = DialogResult.Cancel
    End Sub
End Class
