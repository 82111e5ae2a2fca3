' Applies versioned update packages, described in an XML configuration file, to an installed
' application and its OleDb database. The constructor first waits until no other process holds the
' named mutex. Load then checks for the install folder and the configuration file and starts a
' timer. The timer handler marshals ApplyUpdates onto the UI thread. ApplyUpdates makes two passes
' over the Updates nodes: one counts the applicable Update entries to scale the progress bar, and
' the other sends each entry to ApplyUpdate and advances appRegistry.CurrentVersion. A fatal
' problem shows a message and ends the process with End.
Imports System.Xml
Imports System.Data.OleDb
Imports System.Text
Imports System.Threading
Imports System.Timers

Public Class Updater
    ''' <summary>
    ''' cfgPath &amp; cfgFile is the path that Updater_Load checks and ApplyUpdates loads.
    ''' </summary>
    Dim cfgFile As String = "WelneTra.Updater.xml"
    Dim cfgPath As String = ""
    ''' <summary>
    ''' Created in ApplyUpdates only after the counting pass. Its connection backs the single
    ''' OleDbCommand that every SQL step and GetDBVersion share.
    ''' </summary>
    Dim quotesDatabase As WelneTra.Update.Database
    Dim appRegistry As WelneTra.Updating.Registry
    Dim SIM As Mutex
#Region "ngen"
    ''' <summary>
    ''' Fills the buffer with the runtime's system directory, where ExecuteNgen looks for ngen.exe.
    ''' The returned HRESULT and the length output are not checked.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("mscoree.dll", EntryPoint:="GetCORSystemDirectory", ExactSpelling:=True, CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> _
    Private Shared Function GetCORSystemDirectory(<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)> ByVal [Buffer] As System.Text.StringBuilder, ByVal BufferLength As Integer, ByRef Length As Integer) As Integer
    End Function
#End Region
    ''' <summary>
    ''' The interval is 2500 ms. A System.Timers.Timer repeats by default, which is why ApplyUpdates
    ''' disables it before doing any work.
    ''' </summary>
    Dim startTimer As System.Timers.Timer = New System.Timers.Timer(2500)

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Dim fMutexCreated As Boolean = False
        Dim mutexName As String = "WelneTra.exe"
        Dim result As DialogResult = DialogResult.None

        ' Ownership is requested at creation. fMutexCreated comes back False while another process
        ' already has a mutex of this name, which is how a running WelneTra is detected. SIM keeps
        ' the reference for the life of the form.
        SIM = New Mutex(True, mutexName, fMutexCreated)

        ' Re-prompts until this process creates the mutex itself. Cancel ends the process
        ' immediately.
        While Not fMutexCreated
            result = MessageBox.Show("WelneTra is currently running. To continue installing updates, close WelneTra and click OK to continue.", "WelneTra Updater", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
            If result = Windows.Forms.DialogResult.Cancel Then
                End
            Else
                ' Closing this process's handle is what lets the named mutex disappear once the
                ' other process exits. While any handle stays open the name persists, so every
                ' retry would report the mutex as not created.
                SIM.Close()
                SIM = New Mutex(True, mutexName, fMutexCreated)
            End If
        End While

        ' Created only after the mutex is held. It supplies the InstallPath and CurrentVersion
        ' used by every later step.
        appRegistry = New WelneTra.Updating.Registry

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Dispatches on the uppercased Command attribute; any other command value matches no Case and
    ''' does nothing. The attributes of Update nodes are not validated by the counting pass, so a
    ''' missing attribute throws here.
    ''' </summary>
    Private Sub ApplyUpdate(ByVal updateVersion As String, ByVal updateNode As XmlNode, ByRef sqlCmd As OleDbCommand)
        Dim updateCommand As String = updateNode.Attributes.GetNamedItem("Command").Value.ToUpper
        ' The trimmed inner text is a file name for BACKUP, COPY and SQL.
        Dim updateData As String = updateNode.InnerText.Trim

        Select Case updateCommand
            Case "BACKUP"
                Dim installPath As String = updateNode.Attributes.GetNamedItem("InstallPath").Value
                Dim src As String = appRegistry.InstallPath & installPath & updateData
                ' Paths are joined by plain concatenation, so both InstallPath values must end
                ' with a separator. For example, "C:\App\" & "bin\" with version "1.2.0" and data
                ' "a.dll" gives "C:\App\bin\Backup-1.2.0-a.dll".
                Dim dst As String = appRegistry.InstallPath & installPath & "Backup-" & updateVersion & "-" & updateData
                If Not IO.Directory.Exists(appRegistry.InstallPath & installPath) Then
                    MessageBox.Show("Unable to install update; failed to find path: " & appRegistry.InstallPath & installPath & ". Update has been cancelled.", "WelneTra Updater", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End
                Else
                    Me.Label_Status.Text = "Backing up " & updateData
                    Try
                        ' Overwrite is allowed, so re-running the same version replaces its
                        ' earlier backup.
                        IO.File.Copy(src, dst, True)
                    Catch
                        Dim result As DialogResult = DialogResult.None
                        ' The loop leaves only after a retry copies successfully, which sets OK,
                        ' or through Cancel, which ends the process.
                        While result <> DialogResult.OK
                            result = MessageBox.Show("Failed to back up file: " & src & " in path: " & appRegistry.InstallPath & installPath, "WelneTra Updater", MessageBoxButtons.RetryCancel, MessageBoxIcon.Error)
                            If result = DialogResult.Retry Then
                                Try
                                    IO.File.Copy(src, dst, True)
                                    result = DialogResult.OK
                                Catch
                                End Try
                            ElseIf result = DialogResult.Cancel Then
                                MessageBox.Show("Update has been cancelled.", "WelneTra Updater", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                End
                            End If
                        End While
                    End Try
                End If
            Case "COPY"
                ' Package files sit in a folder named after the version under the current
                ' directory. For example, "D:\Pkg" with version "1.2.0" and data "a.dll" gives
                ' "D:\Pkg\1.2.0\a.dll".
                Dim sourcePath As String = CurDir() & "\" & updateVersion & "\" & updateData
                Dim installPath As String
                ' The source is checked before the target folder, so a missing package file is
                ' reported first.
                If Not IO.File.Exists(sourcePath) Then
                    MessageBox.Show("Unable to process update; failed to find file: " & sourcePath & ". Update has been cancelled.", "WelneTra Updater", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End
                End If
                installPath = updateNode.Attributes.GetNamedItem("InstallPath").Value
                If Not IO.Directory.Exists(appRegistry.InstallPath & installPath) Then
                    MessageBox.Show("Unable to install update; failed to find path: " & appRegistry.InstallPath & installPath & ". Update has been cancelled.", "WelneTra Updater", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End
                Else
                    Me.Label_Status.Text = "Copying " & updateData
                    Try
                        IO.File.Copy(sourcePath, appRegistry.InstallPath & installPath & updateData, True)
                    Catch
                        Dim result As DialogResult = DialogResult.None
                        While result <> DialogResult.OK
                            result = MessageBox.Show("Failed to copy file: " & sourcePath & " to path: " & appRegistry.InstallPath & installPath, "WelneTra Updater", MessageBoxButtons.RetryCancel, MessageBoxIcon.Error)
                            If result = DialogResult.Retry Then
                                Try
                                    IO.File.Copy(sourcePath, appRegistry.InstallPath & installPath & updateData, True)
                                    result = DialogResult.OK
                                Catch
                                End Try
                            ElseIf result = DialogResult.Cancel Then
                                MessageBox.Show("Update has been cancelled.", "WelneTra Updater", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                End
                            End If
                        End While
                    End Try
                End If
            ' The Arguments attribute goes to ngen.exe unchanged. Failures to start the process
            ' are swallowed in ExecuteNgen.
            Case "NGEN"
                Me.Label_Status.Text = "Executing Microsoft CLR Native Image Generator command..."
                Dim arguments As String = updateNode.Attributes.GetNamedItem("Arguments").Value
                ExecuteNgen(arguments)
            Case "SQL"
                Dim sourcePath As String = CurDir() & "\" & updateVersion & "\" & updateData
                If Not IO.File.Exists(sourcePath) Then
                    MessageBox.Show("Unable to process update; failed to find file: " & sourcePath & ". Update has been cancelled.", "WelneTra Updater", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End
                Else
                    Dim sql As String
                    Dim sqlCommands() As String
                    ' The script runs only when the database version string equals RequiredVersion
                    ' exactly. On a mismatch the step is skipped silently but still counts toward
                    ' progress.
                    If Me.GetDBVersion(sqlCmd) = updateNode.Attributes.GetNamedItem("RequiredVersion").Value Then
                        Try
                            sql = IO.File.ReadAllText(sourcePath)
                            ' Remove carriage returns; replace tabs with whitespace.
                            sql = sql.Replace(ControlChars.CrLf, " ")
                            ' Line breaks and tabs are flattened first, so each fragment produced
                            ' by the split is a single-line statement.
                            sql = sql.Replace(ControlChars.Cr, " ")
                            sql = sql.Replace(ControlChars.Lf, " ")
                            sql = sql.Replace(ControlChars.Tab, " ")
                            ' Fragments that are empty after trimming are skipped. For example,
                            ' "A;\r\nB;" becomes "A; B;", which splits into "A", " B" and "", so
                            ' only A and B run.
                            sqlCommands = sql.Split(";")
                            For Each sqlCommand As String In sqlCommands
                                sqlCommand = sqlCommand.Trim
                                If sqlCommand <> "" Then
                                    sqlCmd.CommandText = sqlCommand
                                    ' Statements execute one by one with no transaction in this
                                    ' code. If a later statement fails, the earlier ones stay
                                    ' applied before the process ends.
                                    sqlCmd.ExecuteNonQuery()
                                End If
                            Next sqlCommand
                        Catch ex As Exception
                            MessageBox.Show("Failed to execute SQL; update has been cancelled." & ControlChars.NewLine & ControlChars.NewLine & ex.Message, "WelneTra Updater", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End
                        End Try
                    End If
                End If
        End Select
    End Sub

    Private Sub ApplyUpdates()
        ' Stops further Elapsed events, so the updates run only once.
        startTimer.Enabled = False

        Dim counter As Integer
        Dim hotfix As Boolean = False
        Dim sqlCmd As New Data.OleDb.OleDbCommand
        Dim total As Integer
        Dim updateVersion As String

        Dim xd As New XmlDocument
        Dim xnUpdate As XmlNode
        Dim xnUpdates As XmlNode

        ' With no resolver, external entities and DTDs referenced by the file are not fetched.
        xd.XmlResolver = Nothing
        Try
            xd.Load(cfgPath & cfgFile)
        Catch
            MessageBox.Show("Failed to install update. Corrupt configuration file.", "WelneTra Updater", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End Try
        total = 0
        ' The counting pass also validates the Version and Hotfix attributes inside a Try. That
        ' lets the second pass read them without one.
        For Each xnUpdates In xd.SelectNodes("/WelneTra/Updates")
            Try
                updateVersion = xnUpdates.Attributes.GetNamedItem("Version").Value
                hotfix = False
                If Not xnUpdates.Attributes.GetNamedItem("Hotfix") Is Nothing AndAlso xnUpdates.Attributes.GetNamedItem("Hotfix").Value.ToUpper = "TRUE" Then hotfix = True
                ' An entry qualifies if it is newer than the current version, or equals it with
                ' Hotfix="true" in any case. For current version 1.2.0: 1.2.1 qualifies, 1.2.0
                ' qualifies only as a hotfix, and 1.1.9 never qualifies.
                If Me.IsApplicableUpdate(updateVersion) Or (Me.appRegistry.CurrentVersion = updateVersion And hotfix) Then
                    ' This update is either a normal update, or a hotfix for the current version.
                    For Each xnUpdate In xnUpdates.SelectNodes("Update")
                        total += 1
                    Next xnUpdate
                End If
            Catch
                MessageBox.Show("Failed to install update; corrupt configuration file.", "WelneTra Updater", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End
            End Try
        Next xnUpdates
        ' Database access starts only after the configuration is known to parse.
        Me.quotesDatabase = New WelneTra.Update.Database(Me.appRegistry.InstallPath, WelneTra.Update.Database.ConnectionType.Quotes)
        sqlCmd.Connection = Me.quotesDatabase.connection

        Me.Label_Updates.Text = "Installing update(s)"
        Me.ProgressBar.Value = 0
        ' With nothing to apply, the form stays open with a Close button instead of closing
        ' itself.
        If total = 0 Then
            Me.Label_Updates.Text = "No update(s) available."
            Me.Label_Status.Text = ""
            Me.Button_Cancel.Text = "Close"
            sqlCmd.Dispose()
            Me.quotesDatabase.Dispose()
        Else
            counter = 0
            For Each xnUpdates In xd.SelectNodes("/WelneTra/Updates")
                updateVersion = xnUpdates.Attributes.GetNamedItem("Version").Value
                hotfix = False
                If Not xnUpdates.Attributes.GetNamedItem("Hotfix") Is Nothing AndAlso xnUpdates.Attributes.GetNamedItem("Hotfix").Value.ToUpper = "TRUE" Then hotfix = True
                If Me.IsApplicableUpdate(updateVersion) Or (Me.appRegistry.CurrentVersion = updateVersion And hotfix) Then
                    ' This update is either a normal update, or a hotfix for the current version.
                    For Each xnUpdate In xnUpdates.SelectNodes("Update")
                        ApplyUpdate(updateVersion, xnUpdate, sqlCmd)
                        counter += 1
                        ' Progress is a percentage of the counted total. With total 3 it reads 33,
                        ' 67, then 100, because CInt rounds 33.33 and 66.67.
                        Me.ProgressBar.Value = CInt((counter / total) * 100)
                    Next xnUpdate
                    ' Only newer versions advance CurrentVersion; a hotfix of the current version
                    ' leaves it unchanged. Because the value changes inside the loop, a later node
                    ' with a lower version than one already applied is skipped here, even though
                    ' the first pass counted it.
                    If Me.IsApplicableUpdate(updateVersion) Then
                        Me.appRegistry.CurrentVersion = updateVersion
                    End If
                End If
            Next xnUpdates
            Me.quotesDatabase.Dispose()
            MessageBox.Show("WelneTra update has been installed successfully.", "WelneTra Updater", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread because the timer has no SynchronizingObject, so InvokeRequired
    ''' is normally true. Invoke runs ApplyUpdates on the UI thread and blocks until it returns.
    ''' </summary>
    Private Sub Begin(ByVal sender As Object, ByVal e As ElapsedEventArgs)
        Dim ApplyUpdatesCB As New ApplyUpdatesCBD(AddressOf ApplyUpdates)
        If Me.InvokeRequired Then
            Me.Invoke(ApplyUpdatesCB)
        End If
    End Sub

    Private Sub Click_Button_Cancel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Waits for ngen to exit so that later steps start after it finishes. The exit code is not
    ''' examined, and the path concatenation assumes the runtime directory ends with a separator.
    ''' </summary>
    Private Sub ExecuteNgen(ByVal arguments As String)
        Dim p As Process
        Dim sb As New StringBuilder(1024)
        Dim pathLength As Integer
        Dim spawnInfo As ProcessStartInfo
        GetCORSystemDirectory(sb, sb.Capacity, pathLength)
        spawnInfo = New ProcessStartInfo(sb.ToString & "ngen.exe", arguments)
        spawnInfo.WindowStyle = ProcessWindowStyle.Hidden
        Try
            p = Process.Start(spawnInfo)
            p.WaitForExit()
            p.Dispose()
        Catch

        End Try

    End Sub

    Private Function GetDBVersion(ByRef sqlCmd As OleDbCommand) As String
        ' The & operator in this SQL joins the first row's columns into text. For example, major
        ' 1, minor 2 and hotfix 0 give "1.2.0", which is compared with RequiredVersion. The shared
        ' command's CommandText is overwritten here.
        sqlCmd.CommandText = "SELECT major & '.' & minor & '.' & hotfix FROM version"
        Dim myReader As OleDbDataReader = sqlCmd.ExecuteReader
        Dim rtn As String
        ' A version table with no rows ends the process rather than returning a value.
        If myReader.HasRows Then
            myReader.Read()
            rtn = System.Convert.ToString(myReader.GetValue(0))
        Else
            myReader.Close()
            MessageBox.Show("Update has been cancelled." & ControlChars.NewLine & ControlChars.NewLine & "Could not determine WelneTra Quotes database version.", "WelneTra Updater", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End If
        myReader.Close()
        Return rtn
    End Function


    ''' <summary>
    ''' Compares the two versions part by part as integers, in major, minor, hotfix order. For
    ''' example, current 1.9.3 against package 1.10.0 returns True because 9 &lt; 10, whereas a
    ''' string comparison would not. Parts beyond the third are ignored. Fewer than three parts or
    ''' non-numeric parts throw; in the counting pass that surfaces as the corrupt-configuration
    ''' message.
    ''' </summary>
    Private Function IsApplicableUpdate(ByVal updateVersion As String) As Boolean
        Dim currentParts() As String = Me.appRegistry.CurrentVersion.Split(".")
        Dim packageParts() As String = updateVersion.Split(".")
        Dim currentMajor As Integer = System.Convert.ToInt32(currentParts(0))
        Dim currentMinor As Integer = System.Convert.ToInt32(currentParts(1))
        Dim currentHotfix As Integer = System.Convert.ToInt32(currentParts(2))

        Dim packageMajor As Integer = System.Convert.ToInt32(packageParts(0))
        Dim packageMinor As Integer = System.Convert.ToInt32(packageParts(1))
        Dim packageHotfix As Integer = System.Convert.ToInt32(packageParts(2))

        If (currentMajor < packageMajor) _
            Or ((currentMajor = packageMajor) And (currentMinor < packageMinor)) _
            Or ((currentMajor = packageMajor) And (currentMinor = packageMinor) And (currentHotfix < packageHotfix)) Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Both checks end the process before the timer is armed, so ApplyUpdates can assume the
    ''' install folder and the configuration file exist. The work begins on the timer only after
    ''' Load returns.
    ''' </summary>
    Private Sub Updater_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IO.Directory.Exists(Me.appRegistry.InstallPath) Then
            MessageBox.Show("WelneTra does not appear to be installed.", "WelneTra Updater", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End
        End If
        If Not IO.File.Exists(cfgPath & cfgFile) Then
            MessageBox.Show("No updates installed. Failed to find configuration file (" & cfgPath & cfgFile & ")", "WelneTra Updater", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End If
        AddHandler Me.startTimer.Elapsed, AddressOf Begin
        Me.startTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Matches the signature of ApplyUpdates so that Begin can pass it to Invoke.
    ''' </summary>
    Private Delegate Sub ApplyUpdatesCBD()
End Class
