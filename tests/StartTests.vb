Imports System.Windows.Forms

''' <summary>
''' The main program's start: Main's constructor, then Main_Load and InitializeEnvironment.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub TheProgramStartsInItsInstallFolderAndAsksForTheRegistration()
        ' Blanking the stored zip leaves the registration incomplete, so the start should stop at
        ' the registration window.
        MainWindow.ResetRegistry()
        MainWindow.SetValue("zip", "", "\Registration")
        ' The executable runs under mono as a separate process, with the install folder as its
        ' working directory so that relative paths resolve there.
        Dim info As New Diagnostics.ProcessStartInfo("mono", "WelneTra.exe") With {.UseShellExecute = False, .WorkingDirectory = MainWindow.InstallPath}
        Using program As Diagnostics.Process = Diagnostics.Process.Start(info)
            Try
                Dim deadline As DateTime = DateTime.Now.AddMinutes(2)
                ' The window search prints the ids of windows whose title matches the anchored
                ' pattern exactly; empty output means the registration window is not up yet, so
                ' the loop keeps polling.
                Do While MainWindow.Output("xdotool", "search --name ""^WelneTra - Registration$""") = ""
                    ' WaitForExit(500) is also the half-second pause between polls; a True result
                    ' means the process ended before any window appeared, which fails the test.
                    Assert.False(program.WaitForExit(500), "WelneTra ended before its first window came up.")
                    ' The two-minute limit stops a hung start from blocking the test run.
                    If DateTime.Now > deadline Then Throw New TimeoutException("The registration window did not come up.")
                Loop
            Finally
                ' The process is killed in Finally so that it never outlives the test, whether the
                ' window appeared or an assertion failed.
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TheMainWindowOpensWithANewQuoteAndTheMenusFromTheRegistry()
        MainWindow.ResetRegistry()
        MainWindow.SetValue("PromptToSaveQuote", "1")
        ' Seeds one recent-file entry under the MRU subkey with the value name "1", so only the
        ' first recent-file menu item has text.
        MainWindow.SetValue("1", "[12] Doe, Jane", "\MRU")
        MainWindow.Run(Sub()
                           Dim main As WelneTra.Main = MainWindow.Open()
                           ' By the time Open returns, the splash screen has already closed.
                           Assert.Empty(Application.OpenForms.OfType(Of WelneTra.SplashScreen))
                           Assert.NotNull(main.rateCalculator)
                           Assert.Equal("4.1.3.0", main.calculatorVersion)
                           Assert.True(main.quote.IsNew)
                           Assert.Equal("WelneTra - Zensanix Life and Health - New Quote", main.Text)
                           Assert.True(main.MenuItem_Tools_Options_PromptToSaveQuote.Checked)
                           Assert.False(main.MenuItem_Tools_Options_ShowTheEffectiveDateNotice.Checked)
                           Assert.False(main.MenuItem_Tools_Options_CheckForUpdates.Checked)
                           ' The menu text prefixes "&1 " to the stored entry; in WinForms the
                           ' ampersand makes 1 the item's access key.
                           Assert.Equal("&1 [12] Doe, Jane", main.MenuItem_File_MRU1.Text)
                           ' With one stored entry, the second recent-file item stays hidden.
                           Assert.False(main.MenuItem_File_MRU2.Visible)
                           ' Quote 12 is not saved, so there is no default quote to open.
                           Assert.False(main.MenuItem_File_OpenDefault.Enabled)
                       End Sub)
    End Sub

    <Fact>
    Public Sub AnIncompleteRegistrationIsAskedForAtTheStart()
        MainWindow.ResetRegistry()
        MainWindow.SetValue("zip", "", "\Registration")
        MainWindow.Run(Sub()
                           ' WhenShown runs the handler when the dialog appears; the object it
                           ' returns is read through Count after Open, to show how often the
                           ' handler ran.
                           Dim asked = MainWindow.WhenShown(Of WelneTra.RegistrationDialog)(
                               Sub(dialog)
                                   ' Find with True also searches nested containers, so the
                                   ' controls are found wherever the layout puts them.
                                   Dim zip As TextBox = dialog.Controls.Find("TextBox_Zip", True).OfType(Of TextBox).Single()
                                   Dim ok As Button = dialog.Controls.Find("Button_OK", True).OfType(Of Button).Single()
                                   Dim cancel As Button = dialog.Controls.Find("Button_Cancel", True).OfType(Of Button).Single()
                                   ' While the zip is blank, neither button is enabled, so the
                                   ' dialog cannot be left until the data is complete.
                                   Assert.False(cancel.Enabled)
                                   Assert.False(ok.Enabled)
                                   zip.Text = "75001"
                                   ' Once the zip is filled in, OK is enabled, and clicking it
                                   ' lets Open go on to the main window.
                                   ok.PerformClick()
                               End Sub)
                           Dim main As WelneTra.Main = MainWindow.Open()
                           Assert.Equal(1, asked.Count)
                           Assert.Equal("75001", main.registry.Registration("zip"))
                           ' The state is filled in from the zip and was never typed: 75001 gives
                           ' TX.
                           Assert.Equal("TX", main.registry.Registration("state"))
                           Assert.False(main.registry.MustRegister)
                       End Sub)
    End Sub

    <Fact>
    Public Sub TheEffectiveDateNoticeShowsUntilItsBoxTurnsItOff()
        MainWindow.ResetRegistry()
        MainWindow.SetValue("ShowEffectiveDateNotice", "1")
        MainWindow.Run(Sub()
                           Dim shown = MainWindow.WhenShown(Of WelneTra.EffectiveDateNotice)(
                               Sub(notice)
                                   ' Ticking the box and then setting DialogResult closes the
                                   ' modal notice the way a user would.
                                   notice.CheckBox_ToggleNotice.Checked = True
                                   notice.DialogResult = DialogResult.OK
                               End Sub)
                           Dim main As WelneTra.Main = MainWindow.Open()
                           Assert.Equal(1, shown.Count)
                           ' The registry property and the menu check both follow the box, so
                           ' turning the notice off in the dialog turns it off in both places.
                           Assert.False(main.registry.ShowEffectiveDateNotice)
                           Assert.False(main.MenuItem_Tools_Options_ShowTheEffectiveDateNotice.Checked)
                       End Sub)
    End Sub
End Class
