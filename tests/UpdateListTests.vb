Imports WelneTra.Update

Public Class UpdateListTests

    <Fact>
    Public Sub AMissingFileHasNoVersion()
        ' Load is expected to return an object even when the file does not exist, because
        ' HaveVersion is read straight away with no null check.
        Dim list As WelneTra.Update.WelneTra = CType(SerializableData.Load(Path.Combine(Path.GetTempPath(), "no-such-update-list.xml")), WelneTra.Update.WelneTra)
        Assert.False(list.HaveVersion)
    End Sub

    <Fact>
    Public Sub AListWithADtdIsRefused()
        Dim file As String = Path.GetTempFileName()
        ' The document declares an internal DTD entity and uses it as the version text, so Load
        ' has to refuse the DTD rather than expand it.
        IO.File.WriteAllText(file, "<?xml version=""1.0""?><!DOCTYPE WelneTra [<!ENTITY v ""4.9.9"">]><WelneTra><Versions><Version><AvailableVersion>&v;</AvailableVersion></Version></Versions></WelneTra>")
        Try
            Assert.ThrowsAny(Of Exception)(Function() SerializableData.Load(file))
        Finally
            ' Deleting in Finally removes the temporary file whether or not the assertion passes.
            IO.File.Delete(file)
        End Try
    End Sub
End Class
