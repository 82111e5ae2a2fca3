Imports System.IO, System.Reflection, System.Collections, System.Text

''' <summary>
''' Dialog built on a Registry object. The constructor fills the tables at once, so InstallPath must
''' name an existing directory and end with a path separator, because file names are appended to it
''' directly.
''' </summary>
Public Class DetailsDialog
    Inherits Form

    ''' <summary>
    ''' Set in the constructor before InitializeDetails runs, since that method and GetDetails both
    ''' read it.
    ''' </summary>
    Private registry As Registry

#Region " Constructor "

    ''' <summary>
    ''' Creates a new instance of the DetailsDialog class
    ''' </summary>
    Sub New(ByVal registry As Registry)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call
        Me.registry = registry

        ' Initialize form
        InitializeDetails()

    End Sub

#End Region

#Region " Event Handlers "

    ''' <summary>
    ''' Handles the Click event on the Close button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Click_Button_Close(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Close.Click

        Close()

    End Sub

    ''' <summary>
    ''' Handles the Click event on the View button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Click_Button_View(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_View.Click

        ' Get temporary path
        Dim strFilePath As String = registry.TemporaryPath & "~WelneTra.txt"

        ' Attempt to save data
        Try

            ' Create file from the information contained here
            Using sw As StreamWriter = File.CreateText(strFilePath)

                ' Write registry export
                sw.Write(GetDetails)

                ' Close the file
                sw.Close()

            End Using

            ' Open file in external program
            System.Diagnostics.Process.Start(strFilePath)

        Catch exp As Exception

            ' The file was not saved successfully
            MessageBox.Show("Failed to save configuration to: " & strFilePath, "WelneTra", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

#End Region

#Region " Interface "

    ''' <summary>
    ''' Builds a string containing the system configuration and the versions of the program assemblies
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetDetails() As String

        ' Create assembly name
        Dim an As AssemblyName

        ' Create a directory object of the installation path
        Dim dir As New DirectoryInfo(registry.InstallPath)

        ' ***************************************************************************
        ' * CONFIGURATION
        ' ***************************************************************************

        ' Create a new string
        Dim str As String = ""

        ' ***************************************************************************
        ' * OPERATING SYSTEM
        ' ***************************************************************************

        ' Add the system configuration to the string

        str &= "[System]" & ControlChars.NewLine

        ' The friendly name is followed by the full version. With major 5 and minor 1 this gives
        ' "OperatingSystem=WinXP (5.1.x.y)".
        str &= String.Format("OperatingSystem={0} ({1})", GetOSVersion, Environment.OSVersion.Version.ToString) & ControlChars.NewLine

        str &= String.Format("Platform={0}", Environment.OSVersion.Platform.ToString) & ControlChars.NewLine

        ' A blank line ends each INI-style section.
        str &= ControlChars.NewLine

        ' ***************************************************************************
        ' * REGISTRY
        ' ***************************************************************************

        ' Configuration
        str &= "[Registry]" & ControlChars.NewLine

        ' The key name is a literal, not read from the registry. The section headers below repeat
        ' it, so change them together.
        str &= String.Format("ApplicationKey={0}", "Software\WelneTra 4.0") & ControlChars.NewLine

        str &= String.Format("DocumentPath={0}", registry.DocumentPath) & ControlChars.NewLine

        str &= String.Format("CoverLetterPath={0}", registry.CoverLetterPath) & ControlChars.NewLine

        str &= String.Format("SavedQuotesPath={0}", registry.SavedQuotesPath) & ControlChars.NewLine

        str &= String.Format("TemplatesPath={0}", registry.TemplatesPath) & ControlChars.NewLine

        str &= String.Format("TemporaryPath={0}", registry.TemporaryPath) & ControlChars.NewLine

        str &= ControlChars.NewLine

        ' Application / Registration / PlanDetails / ProposalOptions / MRU

        ' Configuration
        str &= String.Format("[{0}]", "Software\WelneTra 4.0") & ControlChars.NewLine

        str &= String.Format("CheckForUpdates={0}", registry.CheckForUpdates.ToString) & ControlChars.NewLine

        str &= String.Format("CheckForUpdatesURL={0}", registry.CheckForUpdatesURL) & ControlChars.NewLine

        str &= String.Format("CurrentVersion={0}", registry.CurrentVersion) & ControlChars.NewLine

        str &= String.Format("DefaultQuote={0}", registry.DefaultQuote) & ControlChars.NewLine

        str &= String.Format("InstallPath={0}", registry.InstallPath) & ControlChars.NewLine

        str &= String.Format("IMO={0}", registry.IMO) & ControlChars.NewLine

        str &= String.Format("PromptToSaveQuote={0}", registry.PromptToSaveQuote.ToString) & ControlChars.NewLine

        str &= String.Format("ShowEffectiveDateNotice={0}", registry.ShowEffectiveDateNotice.ToString) & ControlChars.NewLine

        str &= String.Format("URL={0}", registry.URL) & ControlChars.NewLine

        str &= ControlChars.NewLine

        ' MRU
        str &= String.Format("[{0}\MRU]", "Software\WelneTra 4.0") & ControlChars.NewLine

        For Each key As String In registry.MRUList.Keys

            str &= String.Format("{0}={1}", key, registry.MRUList(key)) & ControlChars.NewLine

        Next

        str &= ControlChars.NewLine

        ' PlanDetails
        str &= String.Format("[{0}\Plan Details]", "Software\WelneTra 4.0") & ControlChars.NewLine

        For Each key As String In registry.PlanDetails.Keys

            str &= String.Format("{0}={1}", key, registry.PlanDetails(key)) & ControlChars.NewLine

        Next

        str &= ControlChars.NewLine

        ' ProposalOptions
        str &= String.Format("[{0}\Proposal Options]", "Software\WelneTra 4.0") & ControlChars.NewLine

        For Each key As String In registry.ProposalOptions.Keys

            str &= String.Format("{0}={1}", key, registry.ProposalOptions(key)) & ControlChars.NewLine

        Next

        str &= ControlChars.NewLine

        ' Registration
        str &= String.Format("[{0}\Registration]", "Software\WelneTra 4.0") & ControlChars.NewLine

        ' Stash registration table locally
        Dim tblRegistration As Hashtable = registry.Registration

        ' Hashtable keys come out in no fixed order, so these lines can appear in a different
        ' order between exports.
        For Each key As String In tblRegistration.Keys

            str &= String.Format("{0}={1}", key, tblRegistration(key)) & ControlChars.NewLine

        Next

        str &= ControlChars.NewLine

        ' ***************************************************************************
        ' * COMPONENTS
        ' ***************************************************************************

        ' WelneTra

        For Each file As FileInfo In dir.GetFiles

            ' Upper-casing makes the prefix and extension test case-insensitive. GetFiles reads
            ' only the top level of the install directory, not subfolders.
            If file.Name.ToUpper.StartsWith("WELNETRA.") And (file.Name.ToUpper.EndsWith(".DLL") Or file.Name.ToUpper.EndsWith(".EXE")) Then

                ' GetAssemblyName throws for files that are not .NET assemblies, such as native
                ' DLLs. The empty handler skips that file so the rest of the list is still
                ' written.
                Try

                    ' Get assembly name
                    an = AssemblyName.GetAssemblyName(registry.InstallPath & file.Name)

                    'Get file information            
                    str &= String.Format("{0} ({1})", file.Name, an.Version.ToString) & ControlChars.NewLine

                Catch exp As Exception

                End Try

            End If

        Next

        ' The component lists have no headers. Only this blank line separates WelneTra files from
        ' the others.
        str &= ControlChars.NewLine

        ' Other

        For Each file As FileInfo In dir.GetFiles

            ' Only non-prefixed .DLL files are written here. Non-prefixed .EXE files appear in the
            ' dialog's third-party table but not in this export.
            If Not file.Name.ToUpper.StartsWith("WELNETRA.") And file.Name.ToUpper.EndsWith(".DLL") Then

                Try

                    ' Get assembly name
                    an = AssemblyName.GetAssemblyName(registry.InstallPath & file.Name)

                    'Get file information            
                    str &= String.Format("{0} ({1})", file.Name, an.Version.ToString) & ControlChars.NewLine

                Catch exp As Exception

                End Try

            End If

        Next

        str &= ControlChars.NewLine

        ' Return 
        Return str

    End Function

#End Region

#Region " Controls "

    ''' <summary>
    ''' Initialize dialog controls
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeDetails()

        ' Create assembly name
        Dim an As AssemblyName

        ' Create a directory object of the installation path
        Dim dir As New DirectoryInfo(registry.InstallPath)

        ' Operating System
        TextBox_OS_Version.Text = String.Format("{0} ({1})", GetOSVersion, Environment.OSVersion.Version.ToString)
        TextBox_OS_Platform.Text = Environment.OSVersion.Platform.ToString
        TextBox_OS_Major.Text = Environment.OSVersion.Version.Major.ToString
        TextBox_OS_Minor.Text = Environment.OSVersion.Version.Minor.ToString
        TextBox_OS_Build.Text = Environment.OSVersion.Version.Build.ToString
        TextBox_OS_Revision.Text = Environment.OSVersion.Version.Revision.ToString

        ' Set column headings
        Table_WelneTra.HeaderRenderer = New XPTable.Renderers.XPHeaderRenderer
        ' Renderers are set before BeginUpdate so the headers draw in this style once updating
        ' ends.
        Table_ThirdParty.HeaderRenderer = New XPTable.Renderers.XPHeaderRenderer

        ' Begin initialization
        Table_WelneTra.BeginUpdate()
        ' Rows are added while painting is suspended. Each BeginUpdate must be matched by the
        ' EndUpdate below.
        Table_ThirdParty.BeginUpdate()

        ' Create row
        Dim row As XPTable.Models.Row

        ' Get all files in the directory
        For Each file As FileInfo In dir.GetFiles

            ' File is an WelneTra Component
            If file.Name.ToUpper.StartsWith("WELNETRA.") And (file.Name.ToUpper.EndsWith(".DLL") Or file.Name.ToUpper.EndsWith(".EXE")) Then

                Try

                    ' Get assembly name
                    an = AssemblyName.GetAssemblyName(registry.InstallPath & file.Name)

                    ' Populate table with data
                    row = New XPTable.Models.Row(New String() {an.Name, an.Version.ToString, CStr(an.Version.Major), CStr(an.Version.Minor), CStr(an.Version.Build), CStr(an.Version.Revision)})
                    ' The Name column shows the assembly name, which can differ from the file
                    ' name, so the file name goes in the tooltip.
                    row.Cells(0).ToolTipText = file.Name
                    TableModel_WelneTra.Rows.Add(row)

                Catch exp As Exception

                End Try

            ElseIf Not file.Name.ToUpper.StartsWith("WELNETRA.") And (file.Name.ToUpper.EndsWith(".DLL") Or file.Name.ToUpper.EndsWith(".EXE")) Then

                Try

                    ' Get assembly name
                    an = AssemblyName.GetAssemblyName(registry.InstallPath & file.Name)

                    ' Populate table with data
                    row = New XPTable.Models.Row(New String() {an.Name, an.Version.ToString, CStr(an.Version.Major), CStr(an.Version.Minor), CStr(an.Version.Build), CStr(an.Version.Revision)})
                    ' The Name column shows the assembly name, so the tooltip keeps the actual
                    ' file name.
                    row.Cells(0).ToolTipText = file.Name
                    TableModel_ThirdParty.Rows.Add(row)

                Catch exp As Exception

                End Try

            End If

        Next

        ' End initialization
        Table_WelneTra.EndUpdate()
        Table_ThirdParty.EndUpdate()

        ' Sort tables
        Table_WelneTra.Sort(0)
        ' Sorts by the assembly name column. It runs after EndUpdate, so every row is already
        ' present.
        Table_ThirdParty.Sort(0)

    End Sub

    ''' <summary>
    ''' Get Windows version
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetOSVersion() As String

        Select Case Environment.OSVersion.Platform

            Case PlatformID.Win32S

                Return "Win 3.1"

            Case PlatformID.Win32Windows

                ' Win32Windows is told apart by minor version: 0, 10 and 90. Any other minor
                ' returns "Unknown".
                Select Case Environment.OSVersion.Version.Minor

                    Case 0
                        Return "Win95"

                    Case 10
                        Return "Win98"

                    Case 90
                        Return "WinME"

                    Case Else
                        Return "Unknown"

                End Select


            Case PlatformID.Win32NT

                ' Major 3 gives "NT 3.51" whatever the minor version is.
                Select Case Environment.OSVersion.Version.Major

                    Case 3
                        Return "NT 3.51"

                    Case 4
                        Return "NT 4.0"

                    Case 5

                        ' A major 5 with a minor other than 0, 1 or 2 leaves this Select and
                        ' reaches the final Return "".
                        Select Case Environment.OSVersion.Version.Minor

                            Case 0
                                Return "Win2000"

                            Case 1
                                Return "WinXP"

                            Case 2
                                Return "Win2003"

                        End Select


                    ' Major 6 and above are all reported as "Unknown".
                    Case Else
                        Return "Unknown"

                End Select

            Case PlatformID.WinCE

                Return "Win CE"

        End Select

        ' Platforms not listed above, and the major 5 case noted earlier, return an empty name.
        ' The export then shows only the version in parentheses.
        Return ""

    End Function

#End Region

End Class
