Imports Microsoft.Win32

''' <summary>
''' The registry under Mono (MONO_REGISTRY_PATH points it at the test run's own folder).
''' </summary>
Public Class RegistryTests

    ''' <summary>
    ''' Each row pairs a registry value name with the string written for it when that name is still
    ''' absent; GetUpperBound(0) is the last row index, so the loop in WriteBaseValues visits all
    ''' nine rows.
    ''' </summary>
    Private Shared ReadOnly BaseValues As String(,) = {
        {"CheckForUpdates", "0"}, {"CheckForUpdatesURL", "http://127.0.0.1:1/"}, {"CurrentVersion", "4.1.3"},
        {"DefaultQuote", "0"}, {"IMO", "AHU"}, {"InstallPath", "/tmp/"},
        {"PromptToSaveQuote", "1"}, {"ShowEffectiveDateNotice", "1"}, {"URL", "http://127.0.0.1:1/"}}

    Public Shared Sub WriteBaseValues()
        ' CreateSubKey opens the application key when it already exists and creates it otherwise.
        Dim key As RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(WelneTra.Registry.ApplicationKey)
        For i As Integer = 0 To BaseValues.GetUpperBound(0)
            ' Only missing names are written, so a value a test has already set is never
            ' overwritten by its default.
            If key.GetValue(BaseValues(i, 0)) Is Nothing Then key.SetValue(BaseValues(i, 0), BaseValues(i, 1))
        Next
    End Sub

    ''' <summary>
    ''' Builds the table shape the Registration property takes; state and email are fixed, so only
    ''' the five arguments change from case to case.
    ''' </summary>
    Private Shared Function Registration(name As String, address As String, city As String, zip As String, phone As String) As Hashtable
        Dim table As New Hashtable
        table("name") = name : table("address") = address : table("city") = city
        table("zip") = zip : table("phone") = phone : table("state") = "CO" : table("email") = "a@b.c"
        Return table
    End Function

    <Fact>
    Public Sub RegistrationIsRequiredUntilNameAddressCityZipAndPhoneAreComplete()
        WriteBaseValues()
        Dim reg As New WelneTra.Registry()
        ' The registration in place before the test is read first so that Finally can put it back,
        ' even after a failed assertion.
        Dim saved As Hashtable = reg.Registration
        Try
            reg.Registration = Registration("Agent", "1 Main St", "Denver", "80202", "")
            Assert.False(reg.RegistrationRequired)
            reg.Registration = Registration("Agent", "1 Main St", "Denver", "80202", "555123")
            Assert.True(reg.RegistrationRequired)
            ' Indexes 0 to 3 blank name, address, city and zip in turn, each with a full phone, so
            ' every case has exactly one missing field.
            For Each blank As Integer In {0, 1, 2, 3}
                Dim fields As String() = {"Agent", "1 Main St", "Denver", "80202"}
                fields(blank) = ""
                reg.Registration = Registration(fields(0), fields(1), fields(2), fields(3), "3035551234")
                Assert.True(reg.MustRegister, "blank field " & blank)
            Next
        Finally
            reg.Registration = saved
        End Try
    End Sub
End Class
