Imports Microsoft.Win32

''' <summary>
''' The registry under Mono (MONO_REGISTRY_PATH points it at the test run's own folder).
''' </summary>
Public Class RegistryTests

    Private Shared ReadOnly BaseValues As String(,) = {
        {"CheckForUpdates", "0"}, {"CheckForUpdatesURL", "http://127.0.0.1:1/"}, {"CurrentVersion", "4.1.3"},
        {"DefaultQuote", "0"}, {"IMO", "AHU"}, {"InstallPath", "/tmp/"},
        {"PromptToSaveQuote", "1"}, {"ShowEffectiveDateNotice", "1"}, {"URL", "http://127.0.0.1:1/"}}

    Public Shared Sub WriteBaseValues()
        Dim key As RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(WelneTra.Registry.ApplicationKey)
        For i As Integer = 0 To BaseValues.GetUpperBound(0)
            If key.GetValue(BaseValues(i, 0)) Is Nothing Then key.SetValue(BaseValues(i, 0), BaseValues(i, 1))
        Next
    End Sub

    Private Shared Function Registration(name As String, address As String, city As String, zip As String, phone As String) As Hashtable
        Dim table As New Hashtable
        table("name") = name : table("address") = address : table("city") = city
        table("zip") = zip : table("phone") = phone : table("state") = "CO" : table("email") = "a@b.c"
        Return table
    End Function

    <Fact>
    Public Sub SettingsWrittenAtDisposeComeBackInANewRegistry()
        WriteBaseValues()
        Dim first As New WelneTra.Registry()
        first.MRUList("1") = "/quotes/one.pdf"
        first.MRUList("2") = "/quotes/two.pdf"
        first.PlanDetails("planId") = "7"
        first.PlanDetails("locked") = "1"
        first.ProposalOptions("proposalCover") = "2"
        first.PromptToSaveQuote = False
        first.Registration = Registration("Agent", "1 Main St", "Denver", "80202", "3035551234")
        first.Dispose()

        Dim second As New WelneTra.Registry()
        Assert.Equal("/quotes/one.pdf", second.MRUList("1"))
        Assert.Equal("/quotes/two.pdf", second.MRUList("2"))
        Assert.Equal("7", second.PlanDetails("planId"))
        Assert.Equal("1", second.PlanDetails("locked"))
        Assert.Equal("2", second.ProposalOptions("proposalCover"))
        Assert.False(second.PromptToSaveQuote)
        Assert.Equal("Denver", second.Registration("city"))
        Assert.False(second.MustRegister)
        second.PromptToSaveQuote = True
        second.Dispose()
    End Sub

    <Fact>
    Public Sub RegistrationIsRequiredUntilNameAddressCityZipAndPhoneAreComplete()
        WriteBaseValues()
        Dim reg As New WelneTra.Registry()
        Dim saved As Hashtable = reg.Registration
        Try
            reg.Registration = Registration("Agent", "1 Main St", "Denver", "80202", "")
            Assert.False(reg.RegistrationRequired)
            reg.Registration = Registration("Agent", "1 Main St", "Denver", "80202", "555123")
            Assert.True(reg.RegistrationRequired)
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
