Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.Win32

''' <summary>
''' Runs the main program's windows as a user meets them: the registry's base values point the
''' install folder at the test output (databases and Documents\ are built there), the main window
''' is made and shown as My.Application does, and modal dialogs are answered by handlers that a
''' timer on the same UI thread calls when the dialog is open.
''' </summary>
Public Class MainWindow

    Public Shared ReadOnly InstallPath As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/"

    ''' <summary>
    ''' Writes the base values with a complete registration, no notice, no update check and no
    ''' save prompt; a test changes what it needs afterwards.
    ''' </summary>
    Public Shared Sub ResetRegistry()
        Dim root As RegistryKey = Microsoft.Win32.Registry.LocalMachine
        root.DeleteSubKeyTree(WelneTra.Registry.ApplicationKey, False)
        Dim key As RegistryKey = root.CreateSubKey(WelneTra.Registry.ApplicationKey)
        For Each pair As String() In {
            New String() {"CheckForUpdates", "0"}, New String() {"CheckForUpdatesURL", "http://127.0.0.1:1/WelneTra.xml"},
            New String() {"CurrentVersion", "4.1.3"}, New String() {"DefaultQuote", "0"}, New String() {"IMO", "AHU"},
            New String() {"InstallPath", InstallPath}, New String() {"PromptToSaveQuote", "0"},
            New String() {"ShowEffectiveDateNotice", "0"}, New String() {"URL", "http://127.0.0.1:1/"}}
            key.SetValue(pair(0), pair(1))
        Next
        Dim registration As RegistryKey = root.CreateSubKey(WelneTra.Registry.ApplicationKey & "\Registration")
        For Each pair As String() In {
            New String() {"name", "Agent Smith"}, New String() {"address", "1 Main St"}, New String() {"city", "Denver"},
            New String() {"state", "CO"}, New String() {"zip", "80202"}, New String() {"phone", "3035551234"},
            New String() {"email", "agent@example.com"}}
            registration.SetValue(pair(0), pair(1))
        Next
        ' Closed keys are written to disk, where a started program reads them.
        key.Close()
        registration.Close()
    End Sub

    Public Shared Sub SetValue(name As String, value As String, Optional subKey As String = "")
        Using key As RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(WelneTra.Registry.ApplicationKey & subKey)
            key.SetValue(name, value)
        End Using
    End Sub

    Private Shared ReadOnly work As New Concurrent.BlockingCollection(Of Action)
    Private Shared ReadOnly answering As New List(Of Windows.Forms.Timer)
    Private Shared uiThread As Thread

    ''' <summary>
    ''' Runs a test's body on the one UI thread that all window tests share, and rethrows what
    ''' failed there; the windows it left open are disposed.
    ''' </summary>
    Public Shared Sub Run(body As Action)
        SyncLock work
            If uiThread Is Nothing Then
                uiThread = New Thread(Sub()
                                          For Each item As Action In work.GetConsumingEnumerable()
                                              item()
                                          Next
                                      End Sub)
                uiThread.SetApartmentState(ApartmentState.STA)
                uiThread.IsBackground = True
                uiThread.Start()
            End If
        End SyncLock
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim done As New ManualResetEventSlim()
        work.Add(Sub()
                     Try
                         body()
                     Catch ex As Exception
                         failure = ExceptionDispatchInfo.Capture(ex)
                     Finally
                         ' A test's dialog handlers end with it, so none answers the next test's dialogs.
                         answering.ForEach(Sub(timer) timer.Stop())
                         answering.Clear()
                         For Each form As Form In Application.OpenForms.Cast(Of Form).ToArray()
                             form.Dispose()
                         Next
                         done.Set()
                     End Try
                 End Sub)
        If Not done.Wait(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("The UI thread did not end")
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>
    ''' Calls answer once for each dialog of type T that opens from now on, on the UI thread.
    ''' </summary>
    Public Shared Function WhenShown(Of T As Form)(answer As Action(Of T)) As Timers
        Dim seen As New List(Of Form)
        Dim timer As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each form As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                       If TypeOf form Is T AndAlso form.Visible AndAlso Not seen.Contains(form) Then
                                           seen.Add(form)
                                           answer(DirectCast(form, T))
                                       End If
                                   Next
                               End Sub
        timer.Start()
        answering.Add(timer)
        Return New Timers(timer, seen)
    End Function

    ''' <summary>
    ''' Makes and shows the main window as the program's start does, and lets it settle.
    ''' </summary>
    Public Shared Function Open() As WelneTra.Main
        Dim main As New WelneTra.Main()
        main.Show()
        Pump()
        Return main
    End Function

    ''' <summary>
    ''' Runs a program until it ends and returns what it wrote to its standard output.
    ''' </summary>
    Public Shared Function Output(program As String, arguments As String) As String
        Dim info As New Diagnostics.ProcessStartInfo(program, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using started As Diagnostics.Process = Diagnostics.Process.Start(info)
            Dim text As String = started.StandardOutput.ReadToEnd()
            started.WaitForExit()
            Return text
        End Using
    End Function

    ''' <summary>
    ''' The text of a PDF as pdftotext lays it out.
    ''' </summary>
    Public Shared Function PdfText(file As String) As String
        Return Output("pdftotext", "-layout """ & file & """ -")
    End Function

    ''' <summary>The text that a message box shows.</summary>
    Public Shared Function MessageText(box As Form) As String
        Return CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
    End Function

    ''' <summary>Answers the message boxes that open, the first with replies(0) and so on, keeping their texts.</summary>
    Public Shared Sub AnswerMessages(texts As List(Of String), ParamArray replies() As DialogResult)
        Dim answering As Timers = Nothing
        answering = WhenShown(Of Form)(
            Sub(box)
                If box.GetType().Name <> "MessageBoxForm" Then Return
                texts.Add(MessageText(box))
                box.DialogResult = replies(texts.Count - 1)
                ' Reading Count stops the handler once every reply is given.
                If texts.Count = replies.Length Then Dim answered As Integer = answering.Count
            End Sub)
    End Sub

    ''' <summary>A port of 127.0.0.1 that nothing listens on.</summary>
    Public Shared Function FreePort() As Integer
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        listener.Stop()
        Return port
    End Function

    Public Shared Sub Pump(Optional rounds As Integer = 10)
        For i As Integer = 1 To rounds
            Application.DoEvents()
            Thread.Sleep(10)
        Next
    End Sub

    ''' <summary>
    ''' A started dialog handler: how many dialogs it answered.
    ''' </summary>
    Public Class Timers
        Private ReadOnly timer As Windows.Forms.Timer
        Private ReadOnly seen As List(Of Form)

        Public Sub New(timer As Windows.Forms.Timer, seen As List(Of Form))
            Me.timer = timer
            Me.seen = seen
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                timer.Stop()
                Return seen.Count
            End Get
        End Property
    End Class
End Class
