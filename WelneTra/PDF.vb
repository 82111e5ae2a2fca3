' Fills the form fields of a PDF cover-letter template from agent details and quote data, and
' returns the finished document as bytes. CreateCover is the entry point: it picks a template,
' loads it into a TallComponents document, and calls the Add helpers to fill the shared pdfFields
' table keyed by template name. Every collected value is then written into a page-0 field of the
' same name and flattened.
Imports System.IO
Imports TallComponents.PDF

Partial Public Class PDF

    Private ReadOnly calculatorVersion As String
    Private ReadOnly currentVersion As String
    Private quoteParameters As Parameters
    ''' <summary>
    ''' Maps a template name such as "cover" or "common" to its own table of field name to value.
    ''' The Add helpers index into these inner tables.
    ''' </summary>
    Private pdfFields As Hashtable
    Private ReadOnly templatesPath As String

    Private Const totalPremiumRows As Integer = 21

    Public Sub New(currentVersion As String, calculatorVersion As String, templatesPath As String)
        Me.calculatorVersion = calculatorVersion
        Me.currentVersion = currentVersion
        quoteParameters = New Parameters
        parameters = quoteParameters
        pdfFields = New Hashtable(3)
        Me.templatesPath = templatesPath
    End Sub

    ''' <summary>
    ''' The cover template gets only email, name and phone. Other templates also get the address and
    ''' a "city, state zip" line, e.g. "Springfield, IL 62701".
    ''' </summary>
    Private Sub AddAgentInformation(template As String, agentInformation As Hashtable)

        If template = "cover" Then
            pdfFields("cover")("agentEmail") = agentInformation("email")
            pdfFields("cover")("agentName") = agentInformation("name")

            ' Any non-empty phone must have at least ten characters, or Substring throws. For
            ' example, "5551234567" becomes "(555) 123-4567".
            If agentInformation("phone") <> "" Then
                pdfFields("cover")("agentPhone") = String.Format("({0}) {1}-{2}", agentInformation("phone").Substring(0, 3), agentInformation("phone").Substring(3, 3), agentInformation("phone").Substring(6, 4))
            End If
        Else
            pdfFields(template)("agentAddress") = agentInformation("address")
            pdfFields(template)("agentCityStateZip") = String.Format("{0}, {1} {2}", agentInformation("city"), agentInformation("state"), agentInformation("zip"))
            pdfFields(template)("agentEmail") = agentInformation("email")
            pdfFields(template)("agentName") = agentInformation("name")

            If agentInformation("phone") <> "" Then
                pdfFields(template)("agentPhone") = String.Format("({0}) {1}-{2}", agentInformation("phone").Substring(0, 3), agentInformation("phone").Substring(3, 3), agentInformation("phone").Substring(6, 4))
            End If
        End If

    End Sub

    Private Sub AddApplicantInformation(template As String, currentQuote As Quote)

        If template = "cover" Then
            pdfFields("cover")("applicantAddress") = currentQuote.ci_address1

            ' A second address line is appended after a comma, e.g. "12 Main St, Apt 4".
            If currentQuote.ci_address2.Length <> 0 Then
                pdfFields("cover")("applicantAddress") &= ", " & currentQuote.ci_address2
            End If

            ' On the cover, a missing city still yields "state zip". Non-cover templates leave the
            ' field unset instead.
            If currentQuote.ci_city.Length <> 0 Then
                pdfFields("cover")("applicantCityStateZip") = String.Format("{0}, {1} {2}", currentQuote.ci_city, currentQuote.state, currentQuote.zip)
            Else
                pdfFields("cover")("applicantCityStateZip") = String.Format("{0} {1}", currentQuote.state, currentQuote.zip)
            End If

            pdfFields("cover")("applicantName") = currentQuote.ci_firstName

            ' A middle initial gets a period, so "A", "B", "C" becomes "A B. C".
            If currentQuote.ci_middleInitial.Length <> 0 Then
                pdfFields("cover")("applicantName") &= String.Format(" {0}.", currentQuote.ci_middleInitial)
            End If

            pdfFields("cover")("applicantName") &= " " & currentQuote.ci_lastName

        Else
            pdfFields(template)("applicantAddress") = currentQuote.ci_address1
            If currentQuote.ci_address2.Length <> 0 Then
                pdfFields(template)("applicantAddress") &= ", " & currentQuote.ci_address2
            End If

            If currentQuote.ci_city.Length <> 0 Then
                pdfFields(template)("applicantCityStateZip") = String.Format("{0}, {1} {2}", currentQuote.ci_city, currentQuote.state, currentQuote.zip)
            End If

            pdfFields(template)("applicantEmail") = currentQuote.ci_email

            ' Outside the cover, the name is set only when both first and last names are present.
            If currentQuote.ci_firstName.Length <> 0 And currentQuote.ci_lastName.Length <> 0 Then
                pdfFields(template)("applicantName") = currentQuote.ci_firstName
                If currentQuote.ci_middleInitial.Length <> 0 Then
                    pdfFields(template)("applicantName") &= String.Format(" {0}.", currentQuote.ci_middleInitial)
                End If

                pdfFields(template)("applicantName") &= " " & currentQuote.ci_lastName
            End If

            ' The split phone parts are used only when the full phone has exactly ten characters.
            If currentQuote.phone.Length = 10 Then
                pdfFields(template)("applicantPhone") = String.Format("({0}) {1}-{2}", currentQuote.ci_phone_a, currentQuote.ci_phone_b, currentQuote.ci_phone_c)
            End If
            pdfFields(template)("applicantStateZip") = String.Format("{0}, {1}", currentQuote.state, currentQuote.zip)

        End If

    End Sub

    ''' <summary>
    ''' Fields are rebuilt on each call before the helpers write into pdfFields("cover").
    ''' </summary>
    Public Function CreateCover(ByVal currentQuote As Quote, ByVal agentInformation As Hashtable, Optional message As String = "") As Byte()
        InitializePDFFields()

        Dim document As TallComponents.PDF.Document
        Dim coverTemplate As String

        ' A non-empty message selects the "custom" template, which has a message field. Otherwise
        ' the "zensanix" template is used.
        If message <> "" Then
            coverTemplate = "custom"
        Else
            coverTemplate = "zensanix"
        End If

        ' templatesPath is joined by plain concatenation, so it must already end with a path
        ' separator.
        Dim coverFile As Byte() = ReadFromFile(Me.templatesPath & quoteParameters.pdfTemplates("cover")(coverTemplate))
        Dim reader As New BinaryReader(New MemoryStream(coverFile, False))
        document = New TallComponents.PDF.Document(reader)

        Dim fieldKey As String
        Dim commonFieldKey As String

        AddAgentInformation("cover", agentInformation)
        AddApplicantInformation("cover", currentQuote)
        pdfFields("cover")("applicantGreeting") = String.Format("Dear {0} {1},", currentQuote.ci_firstName, currentQuote.ci_lastName)

        If coverTemplate = "custom" Then
            ' Hashtable.Add throws if a "message" key is already present.
            pdfFields("cover").Add("message", message)
        End If

        ' Each key must name a field on the first page. Flatten turns the value into fixed page
        ' content, so it can no longer be edited.
        For Each fieldKey In pdfFields("cover").Keys
            document.Pages(0).Fields(fieldKey).Value = pdfFields("cover")(fieldKey)
            document.Pages(0).Fields(fieldKey).Flatten = True
        Next

        ' Common fields are written after the cover ones, so a key present in both ends up with
        ' the common value.
        For Each commonFieldKey In pdfFields("common").Keys
            document.Pages(0).Fields(commonFieldKey).Value = pdfFields("common")(commonFieldKey)
            document.Pages(0).Fields(commonFieldKey).Flatten = True
        Next

        Dim outstream As New MemoryStream
        Dim writer As New BinaryWriter(outstream)
        document.Write(writer)

        ' ToArray copies the whole stream, whatever its current position.
        Return outstream.ToArray

    End Function

End Class
