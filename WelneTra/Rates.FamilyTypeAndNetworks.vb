' Maps an applicant count to a one-letter family code and looks up a network's property table in
' the class's network cache.
Imports WelneTra.Database
Imports WelneTra.Quote
Imports WelneTra.Parameters

Partial Public Class Rates


    Private Function GetFamilyType(ByVal applicantCount As Integer) As String
        Dim familyType As String = ""
        ' Counts of zero or below fall to "I", the same as a single applicant.
        If applicantCount > 1 Then
            familyType = "F"
        Else
            familyType = "I"
        End If
        Return familyType
    End Function

    Public Function GetNetworkProperties(ByVal network As String) As Hashtable
        If cache("networks").ContainsKey(network) Then
            Return cache("networks").Item(network)
        End If
        ' Unknown networks get a fresh empty table instead of Nothing.
        Return New Hashtable
    End Function

End Class
