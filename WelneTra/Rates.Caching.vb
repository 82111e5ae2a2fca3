' Loads a fixed list of rate tables from an OLE DB database into memory, so quoting code can look
' rates up without querying again. CacheMDBDatabase runs one SELECT per section through a single
' reused command and reports progress through the splash callback before each one. It turns each
' row into a path of nested Hashtables keyed by strings, ending mostly in a Double premium or
' factor. The result goes into the cache field, keyed by section name, and the state field gets
' sets of the state codes that several sections cover. Sections load in a fixed order, and a table
' that returns no rows aborts the whole load with an exception.
Imports WelneTra.Database
Imports WelneTra.Parameters
Imports WelneTra.Quote
Imports System
Imports System.Collections
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class Rates

#Region "Caching"

	''' <summary>
	''' Needs database.connection to be open. cache and state are replaced at the start, so earlier
	''' contents are dropped, and an exception part way leaves only the sections loaded so far.
	''' Nested lookups such as cache(uiName)(imo) work through late binding, because Hashtable items
	''' are typed Object.
	''' </summary>
	Private Sub CacheMDBDatabase(ByRef splashCallback As SplashHandler)
		Dim tableName As String
		' One command on the shared connection serves every section, and only its CommandText
		' changes. Each reader must therefore be closed before the next ExecuteReader runs.
		Dim command As New OleDbCommand("", database.connection)
		Dim reader As OleDbDataReader

		cache = New Hashtable
		' For each section, state holds nested Hashtables whose leaves map a state code to itself.
		' This works as a set of the states that a grouping has rates for.
		state = New Hashtable


		'================================================================
		' ApplicationFee
		'================================================================

		Dim uiName As String = "application_fee"
		' tableName is rates_ plus the section key, and that key is also the top-level key in
		' cache and state; for example, application_fee reads rates_application_fee.
		tableName = "rates_" & uiName
		' Reports progress as, for example, "Loading application_fee..." before the query runs, so
		' the splash screen shows which section is loading or failed.
		splashCallback.Invoke(String.Format("Loading {0}...", uiName))

		command.CommandText = "SELECT imo, state, premium" & _
			" FROM " & tableName
		reader = command.ExecuteReader

		' An empty table is treated as a failed load, not as an empty lookup. After a successful
		' run, each section below therefore has its key in cache, in state, or in both.
		If reader.HasRows Then

			' look up by imo then state
			cache.Add(uiName, New Hashtable)
			state.Add(uiName, New Hashtable)

			Dim imo As String
			Dim premium As Double
			Dim aState As String


			While reader.Read
				imo = reader.GetString(reader.GetOrdinal("imo"))
				aState = reader.GetString(reader.GetOrdinal("state"))
				' Premiums are read as Decimal and widened to Double. A NULL in any column read
				' here makes the typed Get call throw, which ends the whole load.
				premium = Convert.ToDouble(reader.GetDecimal(reader.GetOrdinal("premium")))

				' The lookup path is cache(section)(imo)(state) giving the premium. The
				' ContainsKey guards let the first row for a key win and silently drop later
				' duplicates instead of letting Hashtable.Add throw.
				If Not cache(uiName).ContainsKey(imo) Then cache(uiName).Add(imo, New Hashtable)
				If Not cache(uiName)(imo).ContainsKey(aState) Then cache(uiName)(imo).Add(aState, premium)

				' Holds the same imo and state pairs as the cache, kept as a set so callers can
				' list the states for an imo without walking the premiums.
				If Not state(uiName).ContainsKey(imo) Then state(uiName).Add(imo, New Hashtable)
				If Not state(uiName)(imo).ContainsKey(aState) Then state(uiName)(imo).Add(aState, aState)

			End While
		Else
			' The reader is closed before throwing so the failed section does not keep the
			' connection's reader open.
			reader.Close()
			Throw New Exception("Failed to cache " & uiName)
		End If
		' Closing here frees the shared command and connection for the next section's query.
		reader.Close()

		'================================================================
		' AssociationFee
		'================================================================

		uiName = "association_fee"
		tableName = "rates_" & uiName
		splashCallback.Invoke(String.Format("Loading {0}...", uiName))

		command.CommandText = "SELECT effectiveDate, imo, familyType, state, premium" & _
			" FROM " & tableName
		reader = command.ExecuteReader

		If reader.HasRows Then

			' This section gets no state set. Callers must already know the date, imo, family type
			' and state they want.
			cache.Add(uiName, New Hashtable)

			Dim effectiveDate As Date
			Dim imo As String
			Dim familyType As String
			Dim aState As String
			Dim premium As Double
			Dim dateString As String

			While reader.Read
				effectiveDate = reader.GetDateTime(reader.GetOrdinal("effectiveDate"))

				' Effective dates become text keys with the month and day padded to two digits, in
				' the form yyyy/MM/dd. Callers must format their dates the same way to hit an
				' entry.
				dateString = effectiveDate.ToString("yyyy/MM/dd")
				aState = reader.GetString(reader.GetOrdinal("state"))
				imo = reader.GetString(reader.GetOrdinal("imo"))
				familyType = reader.GetString(reader.GetOrdinal("familyType"))
				premium = Convert.ToDouble(reader.GetDecimal(reader.GetOrdinal("premium")))

				' The path is date, then imo, then familyType, then state, giving the premium.
				' Each level is created on first sight, and only the first premium for a full key
				' is kept.
				If Not cache(uiName).ContainsKey(dateString) Then cache(uiName).Add(dateString, New Hashtable)
				If Not cache(uiName)(dateString).ContainsKey(imo) Then cache(uiName)(dateString).Add(imo, New Hashtable)
				If Not cache(uiName)(dateString)(imo).ContainsKey(familyType) Then cache(uiName)(dateString)(imo).Add(familyType, New Hashtable)
				If Not cache(uiName)(dateString)(imo)(familyType).ContainsKey(aState) Then cache(uiName)(dateString)(imo)(familyType).Add(aState, premium)

			End While
		Else
			reader.Close()
			Throw New Exception("Failed to cache " & uiName)
		End If
		reader.Close()

		'================================================================
		' BaseRates
		'================================================================

		uiName = "base"
		tableName = "rates_" & uiName
		splashCallback.Invoke(String.Format("Loading {0}...", uiName))

		' GROUP BY with COUNT(*) only yields the distinct planCategory and state pairs. The count
		' column is never read.
		command.CommandText = "SELECT planCategory, state, COUNT(*) FROM " & tableName & " GROUP BY planCategory, state"
		reader = command.ExecuteReader

		If reader.HasRows Then

			' there is no cache since these rates are based on the HIOS plan id and there is no need to iterate over them

			state.Add(uiName, New Hashtable)

			Dim planCategory As String
			Dim aState As String

			While reader.Read
				planCategory = reader.GetString(reader.GetOrdinal("planCategory"))
				aState = reader.GetString(reader.GetOrdinal("state"))

				' Builds planCategory mapped to a set of states. This is the only thing cached for
				' base.
				If Not state(uiName).ContainsKey(planCategory) Then state(uiName).Add(planCategory, New Hashtable)
				If Not state(uiName)(planCategory).ContainsKey(aState) Then state(uiName)(planCategory).Add(aState, aState)

			End While
		Else
			reader.Close()
			Throw New Exception("Failed to cache " & uiName)
		End If
		reader.Close()

		'================================================================
		' Coinsurance
		'================================================================

		uiName = "coinsurance"
		tableName = "rates_" & uiName
		splashCallback.Invoke(String.Format("Loading {0}...", uiName))
		' Seven columns are read, and six of them become key levels, which makes this the deepest
		' path in the cache.
		command.CommandText = "SELECT effectiveDate, planCategory, familyType, state, coinsurance, deductible, factor" & _
			" FROM " & tableName
		reader = command.ExecuteReader

		If reader.HasRows Then

			cache.Add(uiName, New Hashtable)
			state.Add(uiName, New Hashtable)

			Dim effectiveDate As Date
			Dim dateString As String
			Dim category As String
			Dim aState As String
			Dim coinsurance As String
			Dim familyType As String
			Dim deductible As String
			Dim factor As Double

			While reader.Read
				effectiveDate = reader.GetDateTime(reader.GetOrdinal("effectiveDate"))
				dateString = effectiveDate.ToString("yyyy/MM/dd")
				category = reader.GetString(reader.GetOrdinal("planCategory"))
				familyType = reader.GetString(reader.GetOrdinal("familyType"))
				aState = reader.GetString(reader.GetOrdinal("state"))
				' Coinsurance and deductible are stored as text, so lookups must match their exact
				' string form, not a numeric value.
				coinsurance = reader.GetString(reader.GetOrdinal("coinsurance"))
				deductible = reader.GetString(reader.GetOrdinal("deductible"))
				factor = Convert.ToDouble(reader.GetDecimal(reader.GetOrdinal("factor")))

				If Not cache(uiName).ContainsKey(dateString) Then cache(uiName).Add(dateString, New Hashtable)
				If Not cache(uiName)(dateString).ContainsKey(category) Then cache(uiName)(dateString).Add(category, New Hashtable)
				If Not cache(uiName)(dateString)(category).ContainsKey(familyType) Then cache(uiName)(dateString)(category).Add(familyType, New Hashtable)
				If Not cache(uiName)(dateString)(category)(familyType).ContainsKey(aState) Then cache(uiName)(dateString)(category)(familyType).Add(aState, New Hashtable)
				If Not cache(uiName)(dateString)(category)(familyType)(aState).ContainsKey(coinsurance) Then cache(uiName)(dateString)(category)(familyType)(aState).Add(coinsurance, New Hashtable)
				' The path is date, category, familyType, state, coinsurance, then deductible,
				' giving the factor. The first factor for a full key is kept.
				If Not cache(uiName)(dateString)(category)(familyType)(aState)(coinsurance).ContainsKey(deductible) Then cache(uiName)(dateString)(category)(familyType)(aState)(coinsurance).Add(deductible, factor)

				' familyType is left out of the state set, so a state is listed under a date and
				' category if any family type has rates there.
				If Not state(uiName).ContainsKey(dateString) Then state(uiName).Add(dateString, New Hashtable)
				If Not state(uiName)(dateString).ContainsKey(category) Then state(uiName)(dateString).Add(category, New Hashtable)
				If Not state(uiName)(dateString)(category).ContainsKey(aState) Then state(uiName)(dateString)(category).Add(aState, aState)
			End While
		Else
			reader.Close()
			Throw New Exception("Failed to cache " & uiName)
		End If
		reader.Close()

		'================================================================
		' CoveredLives
		'================================================================

		uiName = "coveredLives"
		tableName = "rates_" & uiName
		splashCallback.Invoke(String.Format("Loading {0}...", uiName))
		command.CommandText = "SELECT planCategory, state, deductible, lives, factor" & _
			" FROM " & tableName
		reader = command.ExecuteReader

		If reader.HasRows Then

			cache.Add(uiName, New Hashtable)
			state.Add(uiName, New Hashtable)

			Dim category As String
			Dim aState As String
			Dim deductible As String
			Dim lives As String
			Dim factor As Double

			While reader.Read
				category = reader.GetString(reader.GetOrdinal("planCategory"))
				aState = reader.GetString(reader.GetOrdinal("state"))
				deductible = reader.GetString(reader.GetOrdinal("deductible"))
				' lives is read as a byte and stringified, so a value of 2 becomes the key "2",
				' with no padding.
				lives = reader.GetByte(reader.GetOrdinal("lives")).ToString
				factor = Convert.ToDouble(reader.GetDecimal(reader.GetOrdinal("factor")))

				' The path is category, state, deductible, then lives, giving the factor.
				If Not cache(uiName).ContainsKey(category) Then cache(uiName).Add(category, New Hashtable)
				If Not cache(uiName)(category).ContainsKey(aState) Then cache(uiName)(category).Add(aState, New Hashtable)
				If Not cache(uiName)(category)(aState).ContainsKey(deductible) Then cache(uiName)(category)(aState).Add(deductible, New Hashtable)
				If Not cache(uiName)(category)(aState)(deductible).ContainsKey(lives) Then cache(uiName)(category)(aState)(deductible).Add(lives, factor)

				' This state set is keyed by category alone, with no date level, unlike
				' coinsurance.
				If Not state(uiName).ContainsKey(category) Then state(uiName).Add(category, New Hashtable)
				If Not state(uiName)(category).ContainsKey(aState) Then state(uiName)(category).Add(aState, aState)
			End While
		Else
			reader.Close()
			Throw New Exception("Failed to cache " & uiName)
		End If
		reader.Close()

		'================================================================
		' DrCopay
		'================================================================

		uiName = "drCopay"
		tableName = "rates_" & uiName
		splashCallback.Invoke(String.Format("Loading {0}...", uiName))

		command.CommandText = "SELECT state, age, sex, visits, coinsurance, premium" & _
			" FROM " & tableName
		reader = command.ExecuteReader()

		If reader.HasRows Then

			' the first level query is by state
			cache.Add(uiName, New Hashtable)
			state.Add(uiName, New Hashtable)

			Dim aState As String
			Dim age As String
			Dim sex As String
			Dim visits As String
			Dim coinsurance As String
			Dim premium As Double

			While reader.Read
				aState = reader.GetString(reader.GetOrdinal("state"))
				' Age and visits are bytes turned into unpadded strings; for example, an age of 45
				' becomes "45".
				age = reader.GetByte(reader.GetOrdinal("age")).ToString
				sex = reader.GetString(reader.GetOrdinal("sex"))
				visits = reader.GetByte(reader.GetOrdinal("visits")).ToString
				coinsurance = reader.GetString(reader.GetOrdinal("coinsurance"))
				premium = Convert.ToDouble(reader.GetDecimal(reader.GetOrdinal("premium")))

				' The path is state, age, sex, visits, then coinsurance, giving the premium.
				If Not cache(uiName).ContainsKey(aState) Then cache(uiName).Add(aState, New Hashtable)
				If Not cache(uiName)(aState).ContainsKey(age) Then cache(uiName)(aState).Add(age, New Hashtable)
				If Not cache(uiName)(aState)(age).ContainsKey(sex) Then cache(uiName)(aState)(age).Add(sex, New Hashtable)
				If Not cache(uiName)(aState)(age)(sex).ContainsKey(visits) Then cache(uiName)(aState)(age)(sex).Add(visits, New Hashtable)
				If Not cache(uiName)(aState)(age)(sex)(visits).ContainsKey(coinsurance) Then cache(uiName)(aState)(age)(sex)(visits).Add(coinsurance, premium)

				' This set is flat: state("drCopay")(code) equals code. Other sections nest their
				' sets one level deeper.
				If Not state(uiName).ContainsKey(aState) Then state(uiName).Add(aState, aState)

			End While
		Else
			reader.Close()
			Throw New Exception("Failed to cache " & uiName)
		End If
		reader.Close()

		'================================================================
		' Guarantee
		'================================================================

		uiName = "guarantee"
		tableName = "rates_" & uiName
		splashCallback.Invoke(String.Format("Loading {0}...", uiName))
		command.CommandText = "SELECT familyType, months, deductible, factor" & _
			" FROM " & tableName
		reader = command.ExecuteReader

		If reader.HasRows Then

			' Guarantee factors are not split by state, and no state set is kept for them.
			cache.Add(uiName, New Hashtable)

			Dim familyType As String
			Dim months As String
			Dim deductible As String
			Dim factor As Double

			While reader.Read
				familyType = reader.GetString(reader.GetOrdinal("familyType"))
				' Months are stored as a byte, so the key for 12 months is "12".
				months = reader.GetByte(reader.GetOrdinal("months")).ToString
				deductible = reader.GetString(reader.GetOrdinal("deductible"))
				factor = Convert.ToDouble(reader.GetDecimal(reader.GetOrdinal("factor")))

				' The path is familyType, months, then deductible, giving the factor.
				If Not cache(uiName).ContainsKey(familyType) Then cache(uiName).Add(familyType, New Hashtable)
				If Not cache(uiName)(familyType).ContainsKey(months) Then cache(uiName)(familyType).Add(months, New Hashtable)
				If Not cache(uiName)(familyType)(months).ContainsKey(deductible) Then cache(uiName)(familyType)(months).Add(deductible, factor)
			End While
		Else
			reader.Close()
			Throw New Exception("Failed to cache " & uiName)
		End If
		reader.Close()

		'================================================================
		' LifeInsurance
		'================================================================

		uiName = "lifeInsurance"
		tableName = "rates_" & uiName
		splashCallback.Invoke(String.Format("Loading {0}...", uiName))

		command.CommandText = "SELECT age, sex, premium" & _
			" FROM " & tableName
		reader = command.ExecuteReader

		If reader.HasRows Then

			' look up by age then sex
			cache.Add(uiName, New Hashtable)

			Dim age As String
			Dim sex As String
			Dim premium As Double

			While reader.Read
				' Age is converted from a byte, so keys run from "0" up to at most "255".
				age = reader.GetByte(reader.GetOrdinal("age")).ToString
				sex = reader.GetString(reader.GetOrdinal("sex"))
				premium = Convert.ToDouble(reader.GetDecimal(reader.GetOrdinal("premium")))

				' The path is age, then sex, giving the premium. The first row for each pair wins.
				If Not cache(uiName).ContainsKey(age) Then cache(uiName).Add(age, New Hashtable)
				If Not cache(uiName)(age).ContainsKey(sex) Then cache(uiName)(age).Add(sex, premium)

			End While
		Else
			reader.Close()
			Throw New Exception("Failed to cache " & uiName)
		End If
		reader.Close()

		'================================================================
		' LifetimeMaximum
		'================================================================

		uiName = "lifetimeMaximum"
		tableName = "rates_" & uiName
		splashCallback.Invoke(String.Format("Loading {0}...", uiName))

		command.CommandText = "SELECT age, sex, ltmax, premium" & _
			" FROM " & tableName
		reader = command.ExecuteReader

		If reader.HasRows Then

			' look up by age then sex
			cache.Add(uiName, New Hashtable)

			Dim age As String
			Dim sex As String
			Dim lifetimeMaximum As String
			Dim premium As Double

			While reader.Read
				age = reader.GetByte(reader.GetOrdinal("age")).ToString
				sex = reader.GetString(reader.GetOrdinal("sex"))
				' ltmax is read as a byte and used as a string key, so callers must pass the same
				' unpadded digits.
				lifetimeMaximum = reader.GetByte(reader.GetOrdinal("ltmax")).ToString
				premium = Convert.ToDouble(reader.GetDecimal(reader.GetOrdinal("premium")))

				' The path is age, sex, then lifetime maximum, giving the premium.
				If Not cache(uiName).ContainsKey(age) Then cache(uiName).Add(age, New Hashtable)
				If Not cache(uiName)(age).ContainsKey(sex) Then cache(uiName)(age).Add(sex, New Hashtable)
				If Not cache(uiName)(age)(sex).ContainsKey(lifetimeMaximum) Then cache(uiName)(age)(sex).Add(lifetimeMaximum, premium)

			End While
		Else
			reader.Close()
			Throw New Exception("Failed to cache " & uiName)
		End If
		reader.Close()


		'================================================================
		' Networks
		'================================================================

		uiName = "networks"
		tableName = "rates_" & uiName
		splashCallback.Invoke(String.Format("Loading {0}...", uiName))

		command.CommandText = "SELECT network, description, href" & _
			" FROM " & tableName
		reader = command.ExecuteReader
		' Networks get no state set. Per-state data comes from the two sections that follow.
		If reader.HasRows Then

			cache.Add(uiName, New Hashtable)

			Dim network As String
			Dim description As String
			Dim href As String

			While reader.Read
				network = reader.GetString(reader.GetOrdinal("network"))
				description = reader.GetString(reader.GetOrdinal("description"))
				href = reader.GetString(reader.GetOrdinal("href"))


				' Only the first row for a network is kept, and its description and href are taken
				' together. The inner table uses the fixed keys "description" and "href".
				If Not cache(uiName).ContainsKey(network) Then
					cache(uiName).Add(network, New Hashtable)
					cache(uiName)(network).Add("description", description)
					cache(uiName)(network).Add("href", href)
				End If

			End While

		Else
			reader.Close()
			Throw New Exception("Failed to cache " & uiName)
		End If
		reader.Close()

		'================================================================
		' NetworksByArea
		'================================================================

		uiName = "networks_by_area"
		tableName = "rates_" & uiName
		splashCallback.Invoke(String.Format("Loading {0}...", uiName))

		command.CommandText = "SELECT state, network, area" & _
			" FROM rates_networks_by_state"
		' Each row places the network under its state and area, so the cache answers which
		' networks serve an area.
		reader = command.ExecuteReader
		If reader.HasRows Then

			cache.Add(uiName, New Hashtable)

			Dim aState As String
			Dim network As String
			Dim area As String

			While reader.Read
				aState = reader.GetString(reader.GetOrdinal("state"))
				network = reader.GetString(reader.GetOrdinal("network"))
				area = reader.GetString(reader.GetOrdinal("area"))


				' The path is state, then area, giving an ArrayList of networks. Nothing is
				' deduplicated here: each row appends, so a repeated row lists its network twice,
				' in reader order.
				If Not cache(uiName).ContainsKey(aState) Then cache(uiName).Add(aState, New Hashtable)
				If Not cache(uiName)(aState).ContainsKey(area) Then cache(uiName)(aState).Add(area, New ArrayList)
				cache(uiName)(aState)(area).Add(network)

			End While
		Else
			reader.Close()
			Throw New Exception("Failed to cache " & uiName)
		End If
		reader.Close()

		'================================================================
		' NetworksByState
		'================================================================

		uiName = "networks_by_state"
		tableName = "rates_" & uiName
		splashCallback.Invoke(String.Format("Loading {0}...", uiName))

		command.CommandText = "SELECT state, network, area" & _
			" FROM " & tableName
		reader = command.ExecuteReader
		If reader.HasRows Then

			cache.Add(uiName, New Hashtable)

			Dim aState As String
			Dim network As String
			Dim area As String

			While reader.Read
				aState = reader.GetString(reader.GetOrdinal("state"))
				network = reader.GetString(reader.GetOrdinal("network"))
				area = reader.GetString(reader.GetOrdinal("area"))


				If Not cache(uiName).ContainsKey(aState) Then cache(uiName).Add(aState, New Hashtable)
				' The path is state, then network, giving the area. If a network appears in
				' several areas of one state, only the first area read is kept.
				If Not cache(uiName)(aState).ContainsKey(network) Then cache(uiName)(aState).Add(network, area)

			End While
		Else
			reader.Close()
			Throw New Exception("Failed to cache " & uiName)
		End If
		reader.Close()

		'================================================================
		' RxBenefit
		'================================================================

		uiName = "rxBenefit"
		tableName = "rates_" & uiName
		splashCallback.Invoke(String.Format("Loading {0}...", uiName))

		command.CommandText = "SELECT age, sex, planId, rxBenefit, premium" & _
			" FROM " & tableName
		reader = command.ExecuteReader()

		If reader.HasRows Then

			' the first level query is by age
			cache.Add(uiName, New Hashtable)

			Dim age As String
			Dim sex As String
			Dim planId As String
			Dim rxBenefit As String
			Dim premium As Double

			While reader.Read
				age = reader.GetByte(reader.GetOrdinal("age")).ToString
				sex = reader.GetString(reader.GetOrdinal("sex"))
				' planId is an Int32 column stringified without padding, so a value of 7 is stored
				' as "7".
				planId = reader.GetInt32(reader.GetOrdinal("planId")).ToString
				rxBenefit = reader.GetString(reader.GetOrdinal("rxBenefit"))
				premium = Convert.ToDouble(reader.GetDecimal(reader.GetOrdinal("premium")))

				' The path is age, sex, planId, then rxBenefit, giving the premium.
				If Not cache(uiName).ContainsKey(age) Then cache(uiName).Add(age, New Hashtable)
				If Not cache(uiName)(age).ContainsKey(sex) Then cache(uiName)(age).Add(sex, New Hashtable)
				If Not cache(uiName)(age)(sex).ContainsKey(planId) Then cache(uiName)(age)(sex).Add(planId, New Hashtable)
				If Not cache(uiName)(age)(sex)(planId).ContainsKey(rxBenefit) Then cache(uiName)(age)(sex)(planId).Add(rxBenefit, premium)

			End While
		Else
			reader.Close()
			Throw New Exception("Failed to cache " & uiName)
		End If
		reader.Close()

		'================================================================
		' StateCOHHC
		'================================================================

		uiName = "state_CO_HHC"
		tableName = "rates_" & uiName
		splashCallback.Invoke(String.Format("Loading {0}...", uiName))

		command.CommandText = "SELECT age, sex, premium" & _
			" FROM " & tableName
		reader = command.ExecuteReader

		If reader.HasRows Then

			' look up by age then sex
			cache.Add(uiName, New Hashtable)

			Dim age As String
			Dim sex As String
			Dim premium As Double

			While reader.Read
				age = reader.GetByte(reader.GetOrdinal("age")).ToString
				sex = reader.GetString(reader.GetOrdinal("sex"))
				premium = Convert.ToDouble(reader.GetDecimal(reader.GetOrdinal("premium")))

				If Not cache(uiName).ContainsKey(age) Then cache(uiName).Add(age, New Hashtable)
				' The path is age, then sex, giving the premium. The first row for each pair wins.
				If Not cache(uiName)(age).ContainsKey(sex) Then cache(uiName)(age).Add(sex, premium)

			End While
		Else
			reader.Close()
			Throw New Exception("Failed to cache " & uiName)
		End If
		reader.Close()

		'================================================================
		' StateMSALL
		'================================================================

		uiName = "state_MS_ALL"
		tableName = "rates_" & uiName
		splashCallback.Invoke(String.Format("Loading {0}...", uiName))
		command.CommandText = "SELECT benefit, age, sex, premium" & _
			" FROM " & tableName
		reader = command.ExecuteReader

		If reader.HasRows Then

			cache.Add(uiName, New Hashtable)

			Dim benefit As String
			Dim age As String
			Dim sex As String
			Dim premium As Double

			While reader.Read
				benefit = reader.GetString(reader.GetOrdinal("benefit"))
				age = reader.GetByte(reader.GetOrdinal("age")).ToString
				sex = reader.GetString(reader.GetOrdinal("sex"))
				premium = Convert.ToDouble(reader.GetDecimal(reader.GetOrdinal("premium")))

				' The benefit comes first, then age and sex, giving the premium. Callers need the
				' benefit text before any age lookup.
				If Not cache(uiName).ContainsKey(benefit) Then cache(uiName).Add(benefit, New Hashtable)
				If Not cache(uiName)(benefit).ContainsKey(age) Then cache(uiName)(benefit).Add(age, New Hashtable)
				If Not cache(uiName)(benefit)(age).ContainsKey(sex) Then cache(uiName)(benefit)(age).Add(sex, premium)
			End While
		Else
			reader.Close()
			Throw New Exception("Failed to cache " & uiName)
		End If
		reader.Close()

		'================================================================
		' SupplementalAccident
		'================================================================

		uiName = "supplementalAccident"
		tableName = "rates_" & uiName
		splashCallback.Invoke(String.Format("Loading {0}...", uiName))

		command.CommandText = "SELECT age, sex, deductible, premium" & _
			" FROM " & tableName
		reader = command.ExecuteReader

		If reader.HasRows Then

			' look up by age then sex then deductible
			cache.Add(uiName, New Hashtable)

			Dim age As String
			Dim sex As String
			Dim deductible As String
			Dim premium As Double

			While reader.Read
				age = reader.GetByte(reader.GetOrdinal("age")).ToString
				sex = reader.GetString(reader.GetOrdinal("sex"))
				deductible = reader.GetString(reader.GetOrdinal("deductible"))
				premium = Convert.ToDouble(reader.GetDecimal(reader.GetOrdinal("premium")))

				' The path is age, sex, then deductible text, giving the premium.
				If Not cache(uiName).ContainsKey(age) Then cache(uiName).Add(age, New Hashtable)
				If Not cache(uiName)(age).ContainsKey(sex) Then cache(uiName)(age).Add(sex, New Hashtable)
				If Not cache(uiName)(age)(sex).ContainsKey(deductible) Then cache(uiName)(age)(sex).Add(deductible, premium)
			End While
		Else
			reader.Close()
			Throw New Exception("Failed to cache " & uiName)
		End If
		reader.Close()

		'================================================================
		' Tobacco
		'================================================================

		uiName = "tobacco"
		tableName = "rates_" & uiName
		splashCallback.Invoke(String.Format("Loading {0}...", uiName))
		command.CommandText = "SELECT planCategory, state, age, factor" & _
			" FROM " & tableName
		reader = command.ExecuteReader

		If reader.HasRows Then

			' Tobacco fills both cache and state, following the same category-then-state layout as
			' coveredLives.
			cache.Add(uiName, New Hashtable)
			state.Add(uiName, New Hashtable)

			Dim category As String
			Dim aState As String
			Dim age As String
			Dim factor As Double

			While reader.Read
				category = reader.GetString(reader.GetOrdinal("planCategory"))
				aState = reader.GetString(reader.GetOrdinal("state"))
				age = reader.GetByte(reader.GetOrdinal("age")).ToString
				factor = Convert.ToDouble(reader.GetDecimal(reader.GetOrdinal("factor")))

				' The path is category, state, then age, giving the factor.
				If Not cache(uiName).ContainsKey(category) Then cache(uiName).Add(category, New Hashtable)
				If Not cache(uiName)(category).ContainsKey(aState) Then cache(uiName)(category).Add(aState, New Hashtable)
				If Not cache(uiName)(category)(aState).ContainsKey(age) Then cache(uiName)(category)(aState).Add(age, factor)

				' Records which states each category has tobacco factors for, independent of age.
				If Not state(uiName).ContainsKey(category) Then state(uiName).Add(category, New Hashtable)
				If Not state(uiName)(category).ContainsKey(aState) Then state(uiName)(category).Add(aState, aState)

			End While
		Else
			reader.Close()
			Throw New Exception("Failed to cache " & uiName)
		End If
		reader.Close()

		'================================================================
		' Trend
		'================================================================

		uiName = "trend"
		tableName = "rates_" & uiName
		splashCallback.Invoke(String.Format("Loading {0}...", uiName))
		' The date is split into year, month and day in the SQL itself, so no date formatting
		' happens on this side.
		command.CommandText = "SELECT Year(effectiveDate) As yyyy, Month(effectiveDate) As mm, Day(effectiveDate) As dd, factor" & _
			" FROM " & tableName
		reader = command.ExecuteReader

		If reader.HasRows Then

			cache.Add(uiName, New Hashtable)

			Dim year As String
			Dim month As String
			Dim day As String
			Dim factor As Double

			While reader.Read
				' The parts are read as Int16 and stringified without padding; for example, a
				' month of 3 becomes "3", not "03" as in the yyyy/MM/dd keys used above.
				year = reader.GetInt16(reader.GetOrdinal("yyyy")).ToString
				month = reader.GetInt16(reader.GetOrdinal("mm")).ToString
				day = reader.GetInt16(reader.GetOrdinal("dd")).ToString
				factor = Convert.ToDouble(reader.GetDecimal(reader.GetOrdinal("factor")))

				' The path is year, month, then day, giving the factor. Only exact dates present
				' in the table resolve, and the first factor for a date wins.
				If Not cache(uiName).ContainsKey(year) Then cache(uiName).Add(year, New Hashtable)
				If Not cache(uiName)(year).ContainsKey(month) Then cache(uiName)(year).Add(month, New Hashtable)
				If Not cache(uiName)(year)(month).ContainsKey(day) Then cache(uiName)(year)(month).Add(day, factor)

			End While
		Else
			reader.Close()
			Throw New Exception("Failed to cache " & uiName)
		End If
		reader.Close()
	End Sub

#End Region

End Class
