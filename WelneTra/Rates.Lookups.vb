' Looks up quote options and reads rating data by zip code and effective date for the Rates class.
' Rate guarantee, supplemental accident and Rx benefit values come from the caller's selections
' and the parameters lookup. State factors and zip checks query rates_state over
' database.connection, but only when mode is ApplicationMode.Calculation; in any other mode they
' return an empty table, an empty list or False. VerifyZip also fills a list of PPO networks from
' the cache, and GetTableState falls back to "XX" when a table has no entry for the quote state.
Partial Public Class Rates

    Public Enum BreakOuts As Integer
        Exclude = 1
        Include = 2
        ' The per-member breakouts that GetPremiums fills for Include, under the callers' names.
        Benefits = Include
        Detailed = Include
        Primary = Include
    End Enum

    ''' <summary>
    ''' HSAPlus and PPO get 24 months when the deductible key's looked-up value is 5000 or more,
    ''' otherwise 12. For other categories, planTypeId 2 returns the caller's selection unchanged, 1
    ''' returns 12, and any other type uses the same 5000 threshold. For example, a PPO deductible
    ''' mapping to 2500 gives 12.
    ''' </summary>
    Private Function GetRateGuaranteeMonths(ByVal planCategory As PlanCategory, ByVal planTypeId As Integer, ByVal deductible As String, ByVal selectedRateGuarantee As Byte) As Byte
        Select Case planCategory
            Case PlanCategory.HSAPlus, PlanCategory.PPO
                If parameters.valueLookUp("deductible").Item(deductible) >= 5000 Then
                    Return 24 'do 24 mnths rate gurantee for HSA plus & 24 mnts for ppo
                Else
                    Return 12
                End If
            Case Else
                If planTypeId = 2 Then
                    Return selectedRateGuarantee
                ElseIf planTypeId = 1 Then
                    Return 12
                Else
                    If parameters.valueLookUp("deductible").Item(deductible) >= 5000 Then
                        Return 24
                    Else
                        Return 12
                    End If
                End If
        End Select
    End Function

    ''' <summary>
    ''' Code "1" maps to "500" and "2" to "1000"; any other code, including an empty string or
    ''' Nothing, gives "N".
    ''' </summary>
    Private Function GetSupplementalAccident(ByVal supplementalAccident As String) As String
        Select Case supplementalAccident
            Case "1"
                Return "500"
            Case "2"
                Return "1000"
            Case Else
                Return "N"
        End Select
    End Function

    ''' <summary>
    ''' The result stays "CPY" unless the state is CO and planId is 1, 2, 4, 5 or 6. In that case a
    ''' non-empty selection is used. For example, CO with planId 3 still returns "CPY".
    ''' </summary>
    Private Function GetRxBenefit(ByVal planId As Integer, ByVal state As String, ByVal selectedRxBenefit As String) As String
        Dim rxb As String = "CPY"
        If state = "CO" Then
            If planId = 1 Or planId = 2 Or planId = 4 Or planId = 5 Or planId = 6 Then
                If selectedRxBenefit <> "" Then
                    rxb = selectedRxBenefit
                End If
            End If
        End If
        Return rxb
    End Function

    Private Function GetStateFactors(ByVal effectiveDate As Date, ByVal zip As Integer) As Hashtable
        Dim factors As New Hashtable
        Dim reader As OleDb.OleDbDataReader
        Dim command As OleDb.OleDbCommand
        Dim i As Integer
        Select Case mode
            Case ApplicationMode.Calculation
                ' Picks the row whose zip range contains the zip and whose effectiveDate is the
                ' latest one not after the given date. Only the first matching row is read.
                command = New OleDb.OleDbCommand("SELECT stateFactor, stateFactorHSA, HSAPlusMarketingFactor, zipFactorA, zipFactorB, spsDiscountFactor, HSAPlusSpsDiscountFactor FROM rates_state WHERE startZip <= " & zip.ToString & " AND " & zip.ToString & " <= endZip AND effectiveDate = (SELECT MAX(effectiveDate) FROM rates_state WHERE startZip <= " & zip.ToString & " AND " & zip.ToString & " <= endZip AND effectiveDate <= CDate('" & effectiveDate.ToString("MM/dd/yyyy") & "'))", database.connection)
                reader = command.ExecuteReader()
                If reader.HasRows Then
                    reader.Read()
                    For i = 0 To reader.FieldCount - 1
                        ' Each selected column is stored under its column name as a Decimal, so
                        ' callers index the table by those names.
                        factors.Add(reader.GetName(i), reader.GetDecimal(i))
                    Next
                Else
                    ' The reader is closed before throwing so the connection is not left with an
                    ' open reader.
                    reader.Close()
                    Throw New Exception("Unknown error occurred trying to read state factors")
                End If
                reader.Close()
        End Select
        Return factors
    End Function

    ''' <summary>
    ''' Returns quoteState when the table's state map holds it, else "XX". application_fee is keyed
    ''' first by the current IMO, drCopay is a flat map, and every other table is keyed by the plan
    ''' category name.
    ''' </summary>
    Private Function GetTableState(ByVal table As String, ByVal planCategory As PlanCategory, ByVal quoteState As String) As String
        Dim stateUsed As String = "XX"
        If table = "application_fee" Then
            If state(table).Item(IMO.ToString).ContainsKey(quoteState) Then
                stateUsed = quoteState

            End If
        ElseIf table = "drCopay" Then
            If state(table).ContainsKey(quoteState) Then
                stateUsed = quoteState
            End If
        Else
            If state(table).Item(planCategory.ToString).ContainsKey(quoteState) Then
                stateUsed = quoteState
            End If

        End If

        Return stateUsed
    End Function

    Public Function GetVersion() As String
        Return assembly.GetName().Version.ToString
    End Function

#Region "public subs"

    Public Delegate Sub SplashHandler(ByVal status As String)

    ''' <summary>
    ''' Sets the IMO that GetTableState uses to pick the application_fee entry.
    ''' </summary>
    Public Sub SetIMO(ByVal IMO As IMO)
        Me.IMO = IMO
    End Sub

    ''' <summary>
    ''' Has the SplashHandler signature and writes each status on a new console line.
    ''' </summary>
    Public Sub SplashCallback(ByVal status As String)
        Console.Write(vbLf & status)
    End Sub

    Public Function VerifyZip(ByVal zip As Integer, ByVal effectiveDate As Date, Optional ByRef ppoNetworks As ArrayList = Nothing) As Boolean
        Dim state As String
        Dim network As String
        ' The ByRef list is replaced on every call, so any list the caller passed in is discarded.
        ppoNetworks = New ArrayList
        Select Case mode
            Case ApplicationMode.Calculation
                Dim reader As OleDb.OleDbDataReader
                Dim sqlstr As String = "SELECT state, zipFactorA, zipFactorB FROM rates_state WHERE startZip <= " & zip.ToString & " AND " & zip.ToString & " <= endZip AND effectiveDate = (SELECT MAX(effectiveDate) FROM rates_state WHERE startZip <= " & zip.ToString & " AND " & zip.ToString & " <= endZip AND effectiveDate <= CDate('" & effectiveDate.ToString("MM/dd/yyyy") & "'))"
                Dim sqlCommand As New OleDb.OleDbCommand(sqlstr, database.connection)
                reader = sqlCommand.ExecuteReader
                If reader.HasRows Then
                    reader.Read()
                    state = reader.GetString(reader.GetOrdinal("state"))
                    For Each area As String In {"zipFactorA", "zipFactorB"}
                        ' An area whose zip factor is negative adds no networks; zero or above
                        ' adds every network that the cache lists for that state and area.
                        If reader.GetDecimal(reader.GetOrdinal(area)) >= 0 Then
                            For Each network In cache("networks_by_area").Item(state).Item(area)
                                ppoNetworks.Add(New Parameter(cache("networks").Item(network).Item("description"), network))
                            Next
                        End If
                    Next
                End If
                reader.Close()
        End Select
        ppoNetworks.Sort()
        ' Returns True only when at least one network was found, so a zip with no matching row
        ' returns False.
        Return ppoNetworks.Count > 0
    End Function

    Public Function VerifyZipExists(ByVal zip As Integer) As Boolean
        Dim doesExist As Boolean = False
        Select Case mode
            Case ApplicationMode.Calculation
                Dim reader As OleDb.OleDbDataReader
                ' Counts matching rows across all effective dates, so this checks only that some
                ' zip range has ever covered the zip.
                Dim sqlstr As String = "SELECT COUNT(*) FROM rates_state WHERE startZip <= " & zip.ToString & " AND " & zip.ToString & " <= endZip"
                Dim sqlCommand As New OleDb.OleDbCommand(sqlstr, database.connection)
                reader = sqlCommand.ExecuteReader
                If reader.HasRows Then
                    reader.Read()
                    doesExist = reader.GetInt32(0) > 0
                End If
                reader.Close()
        End Select
        Return doesExist
    End Function

#End Region

End Class
