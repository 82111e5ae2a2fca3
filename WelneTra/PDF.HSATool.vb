' Fills a PDF quote template and returns the finished document as bytes, and also formats premium
' table rows and chooses a rate-guarantee length in months. CreateHSATool loads the template
' bytes, builds six header lines into the caller's hashtable, and writes the listed field values
' onto page 0 before saving. The shared Parameters field supplies template file names and the
' deductible lookup table.
Imports TallComponents.PDF
Imports TallComponents.PDF.Layout
Imports System.IO
Imports System.Data.SqlClient
Imports WelneTra.Parameters

Partial Public Class PDF

    ''' <summary>
    ''' Inside CreateHSATool, the Hashtable argument hides this field, so that method reaches it
    ''' through Me.parameters.
    ''' </summary>
    Dim parameters As Parameters

    Function CreateHSATool(ByVal parameters As Hashtable) As Byte()
        InitializePDFFields()
        Dim doc As TallComponents.PDF.Document
        Dim pdfInBytes() As Byte = Nothing
        Dim MS As MemoryStream
        Dim writer As BinaryWriter
        pdfInBytes = ReadFromFile(templatesPath & Me.parameters.pdfTemplates("smarttoolhsa"))
        Dim reader As New BinaryReader(New MemoryStream(pdfInBytes, False))
        doc = New TallComponents.PDF.Document(reader)
        ' Hashtable.Add throws if a key already exists, so the caller's table must not already
        ' hold h_line_1 to h_line_6. The caller's own table is changed.
        parameters.Add("h_line_1", parameters("planName"))
        parameters.Add("h_line_2", String.Format("Coinsurance: {0}  Deductible: {1}", parameters("coinsurance"), parameters("deductible")))
        parameters.Add("h_line_3", String.Format("Effective Date: {0}  Zip: {1}  Dependents: {2}", parameters("effectiveDate"), parameters("zip"), parameters("dependents")))
        parameters.Add("h_line_4", String.Format("Primary - Age: {0}  Gender: {1}  Tobacco: {2}", parameters("appAge"), parameters("appSex"), parameters("appTob")))
        ' A spouse counts as present when spsSex is not "-". Without a spouse, the employment line
        ' moves up to h_line_5 and h_line_6 is set blank, so h_line_5 and h_line_6 always get
        ' values.
        If parameters("spsSex") <> "-" Then
            parameters.Add("h_line_5", String.Format("Spouse - Age: {0}  Gender: {1}  Tobacco: {2}", parameters("spsAge"), parameters("spsSex"), parameters("spsTob")))
            parameters.Add("h_line_6", String.Format("Employment Status: {0}  Tax Bracket: {1}", parameters("employment"), parameters("tax_bracket")))
        Else
            parameters.Add("h_line_5", String.Format("Employment Status: {0}  Tax Bracket: {1}", parameters("employment"), parameters("tax_bracket")))
            parameters.Add("h_line_6", "")
        End If
        For Each key As String In pdfFields("smarttoolhsa").Keys
            ' Setting Flatten on a field turns it into fixed page content. Unlike the loop below,
            ' exceptions here are not caught.
            doc.Pages(0).Fields(key).Value = CStr(parameters(key))
            doc.Pages(0).Fields(key).Flatten = True
        Next
        For Each key As String In pdfFields("common").Keys
            ' A common field that fails to set is skipped without notice.
            Try
                doc.Pages(0).Fields(key).Value = pdfFields("common").Item(key)
                doc.Pages(0).Fields(key).Flatten = True
            Catch ex As Exception
            End Try
        Next
        MS = New MemoryStream()
        writer = New BinaryWriter(MS)
        doc.Write(writer)
        Return MS.ToArray
    End Function

    Private Function GetQuotePremiums(ByVal premiumDescription As String, ByVal premiumTag As String, ByVal quote As Quote, ByVal premiums As Hashtable, Optional ByVal bold As Boolean = False) As String()
        ' The six slots hold the description, the applicant, spouse, dependent and total premiums,
        ' and the bold flag stored as text. Slots left at "" mark members who are absent.
        Dim prem() As String = {"", "", "", "", "", bold}
        prem(0) = premiumDescription
        prem(1) = String.Format("{0:f}", premiums("app").Item(premiumTag))
        ' A childQuote of 0 fills the spouse and dependent columns, and 1 fills only dependents.
        ' Any other value leaves both blank. With "{0:f}", 123.5 becomes "123.50".
        Select Case quote.childQuote
            Case 0
                If quote.spsSex <> "-" Then
                    prem(2) = String.Format("{0:f}", premiums("sps").Item(premiumTag))
                End If
                If quote.depCnt > 0 Then
                    prem(3) = String.Format("{0:f}", premiums("dep").Item(premiumTag))
                End If
            Case 1
                If quote.depCnt > 0 Then
                    prem(3) = String.Format("{0:f}", premiums("dep").Item(premiumTag))
                End If
        End Select
        prem(4) = String.Format("{0:f}", premiums("total").Item(premiumTag))
        Return prem
    End Function

    Private Function GetRateGuaranteeMonths(ByVal planCategory As PlanCategory, ByVal planTypeId As Integer, ByVal deductible As String, ByVal selectedRateGuarantee As String) As Integer
        Dim rateGuaranteeMonths As Integer = 12
        If (planCategory = PlanCategory.CriticalCare Or planCategory = PlanCategory.IndemnityMajorMed) Then
            ' Take a deductible that looks up to 5000: it gives 24 months, while 2500 keeps the
            ' default of 12.
            If parameters.valueLookUp("deductible").Item(deductible) >= 5000 Then
                rateGuaranteeMonths = 24
            End If
        ElseIf planTypeId = 2 Then
            If selectedRateGuarantee <> "" Then
                ' Convert.ToInt32 throws if the selected text is not numeric.
                rateGuaranteeMonths = Convert.ToInt32(selectedRateGuarantee)
            End If
        ElseIf planTypeId = 1 Then
            rateGuaranteeMonths = 12
        Else
            If parameters.valueLookUp("deductible").Item(deductible) >= 5000 Then
                rateGuaranteeMonths = 24
            End If
        End If
        Return rateGuaranteeMonths
    End Function

End Class
