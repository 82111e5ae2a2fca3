''' <summary>
''' The Updater (WelneTra.Updater.exe, copied to the test output by its project reference) as its
''' own process, started in a folder with WelneTra.Updater.xml and the payload folders. It shares
''' the registry (MONO_REGISTRY_PATH), MONO_IOMAP and the Xvfb display of tests/run.
''' </summary>
Public Class UpdaterTests

    ''' <summary>
    ''' Runs the Updater in the folder until it ends. Its window and its message boxes share one
    ''' title, so a second window with it is a message box, which Enter answers with OK.
    ''' </summary>
    Private Shared Sub RunUpdater(folder As String)
        Dim info As New Diagnostics.ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WelneTra.Updater.exe") & """") With {.UseShellExecute = False, .WorkingDirectory = folder}
        Using updater As Diagnostics.Process = Diagnostics.Process.Start(info)
            Dim deadline As DateTime = DateTime.Now.AddMinutes(2)
            Do Until updater.WaitForExit(500)
                If DateTime.Now > deadline Then updater.Kill() : Throw New TimeoutException("The Updater did not end.")
                If MainWindow.Output("xdotool", "search --name ""WelneTra Updater""").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Length > 1 Then MainWindow.Output("xdotool", "key Return")
            Loop
        End Using
    End Sub

    <Fact>
    Public Sub AppliesTheStepsOfANewerVersionAndSkipsTheInstalledOne()
        Dim root As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Dim install As String = Path.Combine(root, "install") & "/"
        Dim payload As String = Path.Combine(root, "payload")
        Directory.CreateDirectory(install & "bin")
        Directory.CreateDirectory(Path.Combine(payload, "4.1.3"))
        Directory.CreateDirectory(Path.Combine(payload, "4.1.4"))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WelneTra.Quotes.mdb"), install & "WelneTra.Quotes.mdb")
        File.WriteAllText(install & "bin/a.dll", "old")
        File.WriteAllText(Path.Combine(payload, "4.1.3", "b.dll"), "skipped")
        File.WriteAllText(Path.Combine(payload, "4.1.4", "a.dll"), "new")
        File.WriteAllText(Path.Combine(payload, "4.1.4", "update.sql"), "UPDATE version" & vbCrLf & vbTab & "SET hotfix = '4';" & vbCrLf)
        File.WriteAllText(Path.Combine(payload, "WelneTra.Updater.xml"), "<WelneTra>" &
            "<Updates Version=""4.1.3""><Update Command=""COPY"" InstallPath=""bin\"">b.dll</Update></Updates>" &
            "<Updates Version=""4.1.4""><Update Command=""BACKUP"" InstallPath=""bin\"">a.dll</Update>" &
            "<Update Command=""COPY"" InstallPath=""bin\"">a.dll</Update>" &
            "<Update Command=""SQL"" RequiredVersion=""4.1.3"">update.sql</Update></Updates></WelneTra>")

        Dim key As String = WelneTra.Updating.Registry.ApplicationKey
        Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree(key, False)
        Try
            Using values As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(key)
                values.SetValue("CurrentVersion", "4.1.3") : values.SetValue("IMO", "AHU") : values.SetValue("InstallPath", install)
            End Using
            RunUpdater(payload)
            Using values As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(key)
                Assert.Equal("4.1.4", values.GetValue("CurrentVersion"))
            End Using
        Finally
            Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree(key, False)
        End Try
        Assert.Equal("old", File.ReadAllText(install & "bin/Backup-4.1.4-a.dll"))
        Assert.Equal("new", File.ReadAllText(install & "bin/a.dll"))
        Assert.False(File.Exists(install & "bin/b.dll"))
        Dim quotes As New WelneTra.Database(install, WelneTra.Database.ConnectionType.Quotes)
        Assert.Equal("4.1.4", quotes.GetVersion())
        quotes.Dispose()
        Directory.Delete(root, True)
    End Sub
End Class
