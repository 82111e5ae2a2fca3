' Sets up the two-level table of PDF fill-in fields and offers shared helpers that merge two PDFs
' and move PDF bytes to and from disk. A value in the table is reached by section, then field
' name, for example pdfFields("quote")("planName"). Both Join overloads parse two sources with the
' TallComponents Document reader, append every page of the first source and then every page of the
' second into a new Document, and return the written result as bytes. The path overload loads each
' file through ReadFromFile, so a missing file stops it before any document is parsed.
Imports TallComponents.PDF
Imports System.IO

Partial Public Class PDF

    ''' <summary>
    ''' Builds a two-level table: section ("common", "cover", "quote", "matrix", "smarttoolhsa")
    ''' to field name to value, with all values starting empty. Hashtable.Add throws on a duplicate
    ''' key, so a name may appear only once per section, though the same name can repeat across
    ''' sections.
    ''' </summary>
    Private Sub InitializePDFFields()
        ' Assigning a new table drops any earlier one, so calling this again discards all values
        ' set since and restores the starting values below.
        pdfFields = New Hashtable()

        ' Common Fields
        pdfFields.Add("common", New Hashtable)
        ' Reads currentVersion and calculatorVersion, so both must be set before this runs. For
        ' example, "2.1" and "7" give "WelneTra Software | Version 2.1 (7)".
        pdfFields("common").Add("softwareVersion", String.Format("{0} {1} ({2})", "WelneTra Software | Version", currentVersion, calculatorVersion))
        ' The value is captured once when the table is built, so it keeps that day even if the
        ' table lives past midnight. In a custom format the slash becomes the current culture's
        ' date separator, so some cultures show dots or dashes instead.
        pdfFields("common").Add("today", DateTime.Today.ToString("MM/dd/yyyy"))

        ' Cover
        pdfFields.Add("cover", New Hashtable)
        ' The full month name follows the current culture, and dd keeps a leading zero, so the
        ' fifth day shows as 05.
        pdfFields("cover").Add("today_formal", DateTime.Today.ToString("MMMM dd, yyyy"))
        ' Cover and quote use the same agent and applicant keys, but they are separate entries, so
        ' setting a value in one section leaves the other section unchanged.
        pdfFields("cover").Add("agentEmail", "")
        pdfFields("cover").Add("agentName", "")
        pdfFields("cover").Add("agentPhone", "")
        pdfFields("cover").Add("applicantName", "")
        pdfFields("cover").Add("applicantAddress", "")
        pdfFields("cover").Add("applicantCityStateZip", "")
        pdfFields("cover").Add("applicantGreeting", "")

        ' Quote
        pdfFields.Add("quote", New Hashtable)
        pdfFields("quote").Add("agentAddress", "")
        pdfFields("quote").Add("agentCityStateZip", "")
        pdfFields("quote").Add("agentEmail", "")
        pdfFields("quote").Add("agentName", "")
        pdfFields("quote").Add("agentPhone", "")
        pdfFields("quote").Add("applicantAddress", "")
        pdfFields("quote").Add("applicantCityStateZip", "")
        pdfFields("quote").Add("applicantEmail", "")
        pdfFields("quote").Add("applicantName", "")
        pdfFields("quote").Add("applicantPhone", "")
        pdfFields("quote").Add("applicantStateZip", "")
        pdfFields("quote").Add("app", "")
        pdfFields("quote").Add("appAge", "")
        pdfFields("quote").Add("appSex", "")
        pdfFields("quote").Add("appTob", "")
        pdfFields("quote").Add("appType", "")
        pdfFields("quote").Add("sps", "")
        pdfFields("quote").Add("spsAge", "")
        pdfFields("quote").Add("spsSex", "")
        pdfFields("quote").Add("spsTob", "")
        pdfFields("quote").Add("spsType", "")
        pdfFields("quote").Add("depCnt", "")
        pdfFields("quote").Add("coinsurance", "")
        pdfFields("quote").Add("deductible", "")
        pdfFields("quote").Add("drCopay", "")
        pdfFields("quote").Add("effectiveDate", "")
        pdfFields("quote").Add("lifetimeMaximum", "")
        pdfFields("quote").Add("planName", "")
        pdfFields("quote").Add("ppoNetwork", "")
        pdfFields("quote").Add("rateGuarantee", "")
        pdfFields("quote").Add("rxBenefit", "")
        pdfFields("quote").Add("premiumHeader", "")
        pdfFields("quote").Add("appBasePremium", "")
        pdfFields("quote").Add("spsBasePremium", "")
        pdfFields("quote").Add("depBasePremium", "")
        pdfFields("quote").Add("totalBasePremium", "")

        ' Matrix
        pdfFields.Add("matrix", New Hashtable)
        pdfFields("matrix").Add("agentAddress", "")
        pdfFields("matrix").Add("agentCityStateZip", "")
        pdfFields("matrix").Add("agentEmail", "")
        pdfFields("matrix").Add("agentName", "")
        pdfFields("matrix").Add("agentPhone", "")
        pdfFields("matrix").Add("applicantAddress", "")
        pdfFields("matrix").Add("applicantCityStateZip", "")
        pdfFields("matrix").Add("applicantEmail", "")
        pdfFields("matrix").Add("applicantName", "")
        pdfFields("matrix").Add("applicantPhone", "")
        pdfFields("matrix").Add("applicantStateZip", "")
        pdfFields("matrix").Add("app", "")
        pdfFields("matrix").Add("appAge", "")
        pdfFields("matrix").Add("appSex", "")
        pdfFields("matrix").Add("appTob", "")
        pdfFields("matrix").Add("appType", "")
        pdfFields("matrix").Add("sps", "")
        pdfFields("matrix").Add("spsAge", "")
        pdfFields("matrix").Add("spsSex", "")
        pdfFields("matrix").Add("spsTob", "")
        pdfFields("matrix").Add("spsType", "")
        pdfFields("matrix").Add("depCnt", "")
        pdfFields("matrix").Add("association", "")
        pdfFields("matrix").Add("effectiveDate", "")
        pdfFields("matrix").Add("lifetimeMaximum", "")
        pdfFields("matrix").Add("ppoNetwork", "")
        pdfFields("matrix").Add("rateGuarantee", "")
        pdfFields("matrix").Add("optionalBenefits1", "")
        pdfFields("matrix").Add("optionalBenefits2", "")

        ' SmartTool HSA
        pdfFields.Add("smarttoolhsa", New Hashtable)
        ' There are only six numbered lines, so any key built from a number outside 1 to 6 reads
        ' as Nothing.
        pdfFields("smarttoolhsa").Add("h_line_1", "")
        pdfFields("smarttoolhsa").Add("h_line_2", "")
        pdfFields("smarttoolhsa").Add("h_line_3", "")
        pdfFields("smarttoolhsa").Add("h_line_4", "")
        pdfFields("smarttoolhsa").Add("h_line_5", "")
        pdfFields("smarttoolhsa").Add("h_line_6", "")
    End Sub

    ''' <summary>
    ''' Output page order is all of the first source's pages, then all of the second's. For example,
    ''' a 2-page input and a 3-page input give 5 pages.
    ''' </summary>
    Public Shared Function Join(ByVal sourcePDF1() As Byte, ByVal sourcePDF2() As Byte) As Byte()
        'Creation of PDF Document, will be used later on...

        Dim sourceDoc, sourceDoc2, DestinationDoc As Document
        Dim reader As BinaryReader
        Dim reader2 As BinaryReader

        ' The False argument makes the MemoryStream read-only, so nothing can write into the
        ' caller's array through it.
        reader = New BinaryReader(New MemoryStream(sourcePDF1, False))
        sourceDoc = New Document(reader)

        reader2 = New BinaryReader(New MemoryStream(sourcePDF2, False))
        sourceDoc2 = New Document(reader2)

        'put each source doc pages into the destination doc...

        DestinationDoc = New Document()

        ' A source with zero pages adds nothing, since the loop's upper bound becomes -1.
        For i As Integer = 0 To sourceDoc.Pages.Count - 1
            DestinationDoc.Pages.Append(sourceDoc.Pages(i))
        Next
        For i As Integer = 0 To sourceDoc2.Pages.Count - 1
            DestinationDoc.Pages.Append(sourceDoc2.Pages(i))
        Next

        'Save the destination document to memory stream with a binary writer...

        Dim memStream As New MemoryStream()
        Dim BinWriter As New BinaryWriter(memStream)

        DestinationDoc.Write(BinWriter)
        ' Closing the BinaryWriter also closes memStream. MemoryStream.ToArray still returns the
        ' contents after the stream is closed.
        BinWriter.Close()

        Return memStream.ToArray()
    End Function

    ''' <summary>
    ''' Does the same merge as the byte-array overload, but each path is first read whole into
    ''' memory.
    ''' </summary>
    Public Shared Function Join(ByVal sourcePDF1 As String, ByVal sourcePDF2 As String) As Byte()
        'Creation of PDF Document, will be used later on...

        Dim sourceDoc, sourceDoc2, DestinationDoc As Document
        Dim reader As BinaryReader
        Dim reader2 As BinaryReader

        reader = New BinaryReader(New MemoryStream(ReadFromFile(sourcePDF1), False))
        sourceDoc = New Document(reader)

        reader2 = New BinaryReader(New MemoryStream(ReadFromFile(sourcePDF2), False))
        sourceDoc2 = New Document(reader2)

        'put each source doc pages into the destination doc...

        DestinationDoc = New Document()

        For i As Integer = 0 To sourceDoc.Pages.Count - 1
            DestinationDoc.Pages.Append(sourceDoc.Pages(i))
        Next
        For i As Integer = 0 To sourceDoc2.Pages.Count - 1
            DestinationDoc.Pages.Append(sourceDoc2.Pages(i))
        Next

        'Save the destination document to memory stream with a binary writer...

        Dim memStream As New MemoryStream()
        Dim BinWriter As New BinaryWriter(memStream)

        DestinationDoc.Write(BinWriter)
        BinWriter.Close()

        Return memStream.ToArray()
    End Function

    'Reads a data stream from file
    Public Shared Function ReadFromFile(ByVal path As String) As Byte()
        ' A missing path raises a plain Exception whose message names the path, not a
        ' FileNotFoundException.
        If Not File.Exists(path) Then
            Throw New Exception(String.Format("{0} does not exist", path))
        Else
            'Read the file into a byte array
            Dim stream As FileStream = New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.Read)
            Dim reader As BinaryReader = New BinaryReader(stream)
            ' New Byte(n - 1) declares an upper bound of n - 1, giving exactly n bytes. An empty
            ' file gives New Byte(-1), which is an empty array.
            Dim buffer As Byte() = New Byte(CInt(stream.Length) - 1) {}

            stream.Read(buffer, 0, CInt(stream.Length))

            ' Closing the BinaryReader also closes the FileStream it wraps. The following
            ' stream.Close then has nothing left to do.
            reader.Close()
            stream.Close()

            Return buffer
        End If
    End Function

    'Saves a data stream to file
    Public Shared Sub SaveToFile(ByVal pdfFile() As Byte, ByVal path As String)
        'stream and writer fields
        Dim stream As FileStream

        Dim writer As StreamWriter
        'Try to create the file.
        Try
            ' FileMode.Create replaces an existing file by truncating it to zero length.
            ' FileShare.None blocks other opens of the file until it is closed.
            stream = New FileStream(path, FileMode.Create, FileAccess.Write, FileShare.None)
            writer = New StreamWriter(stream)
        Catch ex As Exception
            ' Any failure to create the file, such as a bad path or missing rights, is rethrown
            ' with only the path in the message. The original exception is not attached as the
            ' inner exception.
            Throw New Exception(String.Format("Could not create {0}", path))
        End Try
        ' The bytes go straight to the FileStream, so the file holds pdfFile exactly as given.
        stream.Write(pdfFile, 0, pdfFile.Length)
        ' Closing the StreamWriter flushes it and closes the stream beneath it, so the later
        ' stream.Close has nothing left to do.
        writer.Close()
        stream.Close()
    End Sub
End Class
