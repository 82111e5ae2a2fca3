Imports WelneTra.Update

Public Class UpdateListTests

    <Fact>
    Public Sub LoadsTheVersionsOfAnUpdateList()
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllText(file, "<?xml version=""1.0""?><WelneTra><Versions>" &
            "<Version><AvailableVersion>4.1.4</AvailableVersion><ApplicationURL>http://127.0.0.1/u.exe</ApplicationURL><ReleaseNotes>Fixes</ReleaseNotes></Version>" &
            "<Version><AvailableVersion>4.2.0</AvailableVersion></Version></Versions></WelneTra>")
        Dim list As WelneTra.Update.WelneTra = CType(SerializableData.Load(file), WelneTra.Update.WelneTra)
        IO.File.Delete(file)
        Assert.True(list.HaveVersion)
        Assert.Equal(2, list.Versions.Length)
        Assert.Equal("4.1.4", list.Versions(0).AvailableVersion)
        Assert.Equal("http://127.0.0.1/u.exe", list.Versions(0).ApplicationURL)
        Assert.Equal("Fixes", list.Versions(0).ReleaseNotes)
        Assert.Equal("4.2.0", list.Versions(1).AvailableVersion)
    End Sub

    <Fact>
    Public Sub AMissingFileHasNoVersion()
        Dim list As WelneTra.Update.WelneTra = CType(SerializableData.Load(Path.Combine(Path.GetTempPath(), "no-such-update-list.xml")), WelneTra.Update.WelneTra)
        Assert.False(list.HaveVersion)
    End Sub

    <Fact>
    Public Sub AListWithADtdIsRefused()
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllText(file, "<?xml version=""1.0""?><!DOCTYPE WelneTra [<!ENTITY v ""4.9.9"">]><WelneTra><Versions><Version><AvailableVersion>&v;</AvailableVersion></Version></Versions></WelneTra>")
        Try
            Assert.ThrowsAny(Of Exception)(Function() SerializableData.Load(file))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub
End Class
