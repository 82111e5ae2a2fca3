' Builds every option list and code-to-text table that the quoting forms and generated documents
' read, plus shared constants for colors, age and count bounds, delimiters and file names. The
' constructor fills the fixed lists by hand. Over a single admin parameter connection, opened from
' the registry's saved quotes path, it also reads coinsurance, deductible, plan, plan type and
' network rows, so those tables follow the rates database. Every collection is filled before New
' returns, so callers read the ReadOnly fields directly. GetPlanCategory depends on reverseLookUp
' being filled, and GetEffectiveDates can be called again later to build a date list from the
' administrative range.
Imports WelneTra.Database
Imports WelneTra.Registry
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Drawing.Color

''' <summary>
''' ReadOnly fixes only the field references; the ArrayLists and Hashtables themselves stay mutable
''' and are shared by everything holding this instance.
''' </summary>
Public Class Parameters
	'Handles getting various lists of Parameter object types to be displayed in selection listboxes,
	'comboboxes, or used for lookup purposes. Regularly checks the rates database regarding
	'coinsurance and deduction codes, plan types, etc... to ensure referenced data is valid 
	'and reflective of current information.

#Region "Form Field Parameters"
	'ArrayLists categorically referencing lists of Parameter objects that will be initialized
	'during this class Construction.
	Public ReadOnly sexOptional As ArrayList 'List of available options for In/Out Sex menu.
	''' <summary>
	''' Same M and F codes as sexOptional, but without the "-" entry, so a value must be chosen.
	''' </summary>
	Public ReadOnly sexRequired As ArrayList
	''' <summary>
	''' Plain N/Y code pair.
	''' </summary>
	Public ReadOnly tob As ArrayList
	''' <summary>
	''' The codes P and S are the keys that pdfLookUp("type") and reverseLookUp("type") turn back
	''' into these labels.
	''' </summary>
	Public ReadOnly type As ArrayList
	Public ReadOnly lifeInsurance As ArrayList
	Public ReadOnly maternity As ArrayList
	Public ReadOnly supplementalAccident As ArrayList
	''' <summary>
	''' Each state_XX_YYY field name is also the category key in pdfLookUp and reverseLookUp, where
	''' only "Y" has a label.
	''' </summary>
	Public ReadOnly state_CO_HHC As ArrayList
	Public ReadOnly state_GA_BMM As ArrayList
	Public ReadOnly state_GA_BMT As ArrayList
	Public ReadOnly state_GA_HHT As ArrayList
	Public ReadOnly state_GA_MDB As ArrayList
	Public ReadOnly state_GA_MOB As ArrayList
	Public ReadOnly state_MS_DSM As ArrayList
	Public ReadOnly state_MS_MAM As ArrayList
	Public ReadOnly state_MS_MIL As ArrayList
	Public ReadOnly state_MS_DAN As ArrayList
	Public ReadOnly state_MS_CIM As ArrayList
	Public ReadOnly state_TX_SMB As ArrayList

	'Special HashTables for specific controls for certain fields relying on 
	'data that may vary from time to time (copays for providers).
	Public ReadOnly drCopay As Hashtable
	''' <summary>
	''' Built once by the default path of GetEffectiveDates, so the window is fixed at the moment
	''' this instance is constructed.
	''' </summary>
	Public ReadOnly effectiveDate As ArrayList
	Public ReadOnly lifetimeMaximum As ArrayList
	Public ReadOnly plan As ArrayList
	Public ReadOnly rateGuarantee As ArrayList
	Public ReadOnly rxBenefit As ArrayList
	''' <summary>
	''' Keyed by IMO member name; each list begins with a "None"/"N" entry ahead of that IMO's
	''' single association.
	''' </summary>
	Public ReadOnly associationOptional As Hashtable
	''' <summary>
	''' Same keys and associations as associationOptional, minus the "None" entry.
	''' </summary>
	Public ReadOnly associationRequired As Hashtable
	'End: Parameter lists
#End Region

#Region "Filename Parameters"
	''' <summary>
	''' Holds nine Char values, the characters Windows forbids in file names. They are stored as
	''' boxed Char, so membership tests must pass a Char, not a one-letter String.
	''' </summary>
	Public ReadOnly badFileCharacters As ArrayList
	''' <summary>
	''' KnownColor.Control follows the system theme, while the other colors here are fixed values.
	''' </summary>
	Public ReadOnly backColorDisabled As Color = Color.FromKnownColor(KnownColor.Control)
	Public ReadOnly backColorEnabled As Color = Color.FromKnownColor(KnownColor.White)
	Public ReadOnly backColorGotFocus As Color = Color.White
	Public ReadOnly backColorLostFocus As Color = Color.LightYellow
	Public ReadOnly backColorCurrentPlanCoi As Color = Color.Gold
	Public ReadOnly backColorDisabledPlanCoi As Color = Color.WhiteSmoke
	Public Const defaultCaption As String = "WelneTra - Zensanix Life and Health"
	Public Const delimiterFileAttachments As Char = "|"
	Public Const delimiterHSA As Char = "-"
	Public Const delimiterMatrix As Char = "-"
	''' <summary>
	''' The comma separates ranges and the dash separates the ends of one range, which matches the
	''' strings stored in zips.
	''' </summary>
	Public Const delimiterZipGroup As Char = ","
	Public Const delimiterZipRange As Char = "-"
	Public Const guidesUser As String = "UserGuide.pdf"
	Public Const guidesTroubleShooting As String = "TroubleShootingGuide.pdf"
	Public Const welneTraLabel As String = "WelneTra Software | Version"
	''' <summary>
	''' Age, dependent count, caption length and rate-up bounds shared by the forms.
	''' </summary>
	Public Const minimumAppAge As Integer = 18
	Public Const maximumAppAge As Integer = 63
	Public Const minimumDepAge As Integer = 1
	Public Const maximumDepAge As Integer = 17
	Public Const minimumDepCnt As Integer = 0
	Public Const maximumDepCnt As Integer = 10
	Public Const maximumQuoteCaptionLength As Integer = 40
	Public Const minimumRateUp As Integer = 0
	Public Const maximumRateUp As Integer = 100
	'When flattening PDFs, we eliminate form fields, thus there is no going back.
	'When set to solid, formDataExport is moot and not used.
	Public Const pdfFlatten As Boolean = True
	''' <summary>
	''' Two-level table: the outer key is a category name and the inner table maps a stored code to
	''' the short label used in PDFs.
	''' </summary>
	Public ReadOnly pdfLookUp As Hashtable
	''' <summary>
	''' Mixed shape: "cover" holds a nested Hashtable keyed by cover style, while the other keys
	''' hold a file name directly.
	''' </summary>
	Public ReadOnly pdfTemplates As Hashtable
	''' <summary>
	''' Despite the name, this maps code to text in the same direction as pdfLookUp. It uses longer
	''' labels and adds the maternity, planCategory and planTypeId categories.
	''' </summary>
	Public ReadOnly reverseLookUp As Hashtable
	Public ReadOnly rtfTemplates As Hashtable
	'End: Filename (.pdf, rtf)

	'Hashtable for sorting various entities. Primarily, the only moving database record is
	'deductibles and coinsurance codes per IMO. The outer HashTable will house multiple hashTables
	'depending on what data we are matching to a value.
	Public ReadOnly sortingLookUp As Hashtable
#End Region

	''' <summary>
	''' Abbreviation-to-name table with 51 entries, DC included.
	''' </summary>
	Public ReadOnly states As Hashtable
	''' <summary>
	''' The only category is "deductible", which maps a code to its Integer amount.
	''' </summary>
	Public ReadOnly valueLookUp As Hashtable
	''' <summary>
	''' One Parameter per abbreviation whose second argument is a list of zip ranges, 51 entries in
	''' total.
	''' </summary>
	Public ReadOnly zips As ArrayList

	''' <summary>
	''' Builds all tables in order on one connection. A duplicate database key makes Hashtable.Add
	''' throw, and a NULL or mistyped column makes the typed Get call throw, so either aborts
	''' construction.
	''' </summary>
	Public Sub New()
		Dim adminReg As New Registry
		Dim conn As New Database(adminReg.SavedQuotesPath, Database.ConnectionType.adminParam)
		' One command is reused for every query; only CommandText changes between readers.
		Dim cmd As New OleDbCommand("", conn.connection)

#Region "sex"
		' Only this list carries the "-" entry; sexRequired below offers just M and F.
		sexOptional = New ArrayList(2)
		sexOptional.Add(New Parameter("-", "-"))
		sexOptional.Add(New Parameter("M", "M"))
		sexOptional.Add(New Parameter("F", "F"))

		sexRequired = New ArrayList(1)
		sexRequired.Add(New Parameter("M", "M"))
		sexRequired.Add(New Parameter("F", "F"))
#End Region

#Region "TOB"
		tob = New ArrayList(1)
		tob.Add(New Parameter("N", "N"))
		tob.Add(New Parameter("Y", "Y"))
#End Region

#Region "type"
		type = New ArrayList(1)
		type.Add(New Parameter("Preferred", "P"))
		type.Add(New Parameter("Standard", "S"))
#End Region

#Region "lifeInsurance"
		' The ArrayList argument is only an initial capacity, so adding three entries to a
		' capacity of 2 simply grows the list.
		lifeInsurance = New ArrayList(2)
		lifeInsurance.Add(New Parameter("None", "N"))
		lifeInsurance.Add(New Parameter("Primary", "P"))
		lifeInsurance.Add(New Parameter("Family", "F"))
#End Region

#Region "maternity"
		maternity = New ArrayList(2)
		maternity.Add(New Parameter("No", "N"))
		maternity.Add(New Parameter("Yes", "Y"))
#End Region

#Region "supplementalAccident"
		' The codes are "1" and "2", not amounts; pdfLookUp("supplementalAccident") maps them to
		' the dollar labels.
		supplementalAccident = New ArrayList(2)
		supplementalAccident.Add(New Parameter("None", "N"))
		supplementalAccident.Add(New Parameter("$500", "1"))
		supplementalAccident.Add(New Parameter("$1,000", "2"))
#End Region

#Region "State Riders"
		state_CO_HHC = New ArrayList(2)
		state_CO_HHC.Add(New Parameter("No", "N"))
		state_CO_HHC.Add(New Parameter("Yes", "Y"))

		state_GA_BMM = New ArrayList(2)
		state_GA_BMM.Add(New Parameter("No", "N"))
		state_GA_BMM.Add(New Parameter("Yes", "Y"))

		state_GA_BMT = New ArrayList(2)
		state_GA_BMT.Add(New Parameter("No", "N"))
		state_GA_BMT.Add(New Parameter("Yes", "Y"))

		state_GA_HHT = New ArrayList(2)
		state_GA_HHT.Add(New Parameter("No", "N"))
		state_GA_HHT.Add(New Parameter("Yes", "Y"))

		state_GA_MDB = New ArrayList(2)
		state_GA_MDB.Add(New Parameter("No", "N"))
		state_GA_MDB.Add(New Parameter("Yes", "Y"))

		state_GA_MOB = New ArrayList(2)
		state_GA_MOB.Add(New Parameter("No", "N"))
		state_GA_MOB.Add(New Parameter("Yes", "Y"))

		state_MS_DSM = New ArrayList(2)
		state_MS_DSM.Add(New Parameter("No", "N"))
		state_MS_DSM.Add(New Parameter("Yes", "Y"))

		state_MS_MAM = New ArrayList(2)
		state_MS_MAM.Add(New Parameter("No", "N"))
		state_MS_MAM.Add(New Parameter("Yes", "Y"))

		state_MS_MIL = New ArrayList(2)
		state_MS_MIL.Add(New Parameter("No", "N"))
		state_MS_MIL.Add(New Parameter("Yes", "Y"))

		state_MS_DAN = New ArrayList(2)
		state_MS_DAN.Add(New Parameter("No", "N"))
		state_MS_DAN.Add(New Parameter("Yes", "Y"))

		state_MS_CIM = New ArrayList(2)
		state_MS_CIM.Add(New Parameter("No", "N"))
		state_MS_CIM.Add(New Parameter("Yes", "Y"))

		state_TX_SMB = New ArrayList(2)
		state_TX_SMB.Add(New Parameter("No", "N"))
		state_TX_SMB.Add(New Parameter("Yes", "Y"))
#End Region

#Region "drCopay"
		' Four IMO keys go into a table created with capacity 3, which just grows.
		drCopay = New Hashtable(3)
		drCopay.Add(IMO.AHU.ToString, New ArrayList(2))
		drCopay.Add(IMO.CIB.ToString, New ArrayList(1))
		drCopay.Add(IMO.HA.ToString, New ArrayList(1))
		drCopay.Add(IMO.FR.ToString, New ArrayList(1))

		' Only AHU adds a second choice, "Unlimited" with code "0"; the others offer "4 Visit"
		' alone.
		drCopay(IMO.AHU.ToString).Add(New Parameter("4 Visit", "4"))
		drCopay(IMO.AHU.ToString).Add(New Parameter("Unlimited", "0"))
		drCopay(IMO.CIB.ToString).Add(New Parameter("4 Visit", "4"))
		drCopay(IMO.HA.ToString).Add(New Parameter("4 Visit", "4"))
		drCopay(IMO.FR.ToString).Add(New Parameter("4 Visit", "4"))
#End Region

#Region "effectiveDate, lifeTimeMaximum"
		effectiveDate = New ArrayList()
		' Replaces the list created above with the default window of GetEffectiveDates, which
		' holds eight entries.
		effectiveDate = GetEffectiveDates()

		lifetimeMaximum = New ArrayList(1)
		' Codes 2, 5 and 8 are the keys of the lifetimeMaximum tables in pdfLookUp and
		' reverseLookUp.
		lifetimeMaximum.Add(New Parameter("$2,000,000", "2"))
		lifetimeMaximum.Add(New Parameter("$5,000,000", "5"))
		lifetimeMaximum.Add(New Parameter("$8,000,000", "8"))
#End Region

#Region "rateGuarantee"
		rateGuarantee = New ArrayList(2)
		rateGuarantee.Add(New Parameter("12 Months", "12"))
		rateGuarantee.Add(New Parameter("24 Months", "24"))
#End Region

#Region "rxBenefit"
		rxBenefit = New ArrayList(2)
		rxBenefit.Add(New Parameter("Copay Plan", "CPY"))
		rxBenefit.Add(New Parameter("Coinsurance Plan", "COI"))
#End Region

#Region "Associations"
		associationOptional = New Hashtable(4)

		' Every IMO gets its own ArrayList, so the lists can differ per IMO.
		associationOptional.Add(IMO.AHU.ToString, New ArrayList(2))
		associationOptional.Add(IMO.CIB.ToString, New ArrayList(2))
		associationOptional.Add(IMO.HA.ToString, New ArrayList(2))
		associationOptional.Add(IMO.FR.ToString, New ArrayList(2))

		associationOptional(IMO.AHU.ToString).Add(New Parameter("None", "N"))
		associationOptional(IMO.AHU.ToString).Add(New Parameter("Savers Benefit Association", "SBA"))
		associationOptional(IMO.CIB.ToString).Add(New Parameter("None", "N"))
		associationOptional(IMO.CIB.ToString).Add(New Parameter("HealthStyle Benefits Association", "HBA"))
		associationOptional(IMO.HA.ToString).Add(New Parameter("None", "N"))
		associationOptional(IMO.HA.ToString).Add(New Parameter("United Business Association", "UBA"))
		associationOptional(IMO.FR.ToString).Add(New Parameter("None", "N"))
		associationOptional(IMO.FR.ToString).Add(New Parameter("Heartland Alliance of America Association", "HAAA"))

		associationRequired = New Hashtable(4)

		associationRequired.Add(IMO.AHU.ToString, New ArrayList(1))
		associationRequired.Add(IMO.CIB.ToString, New ArrayList(1))
		associationRequired.Add(IMO.HA.ToString, New ArrayList(1))
		associationRequired.Add(IMO.FR.ToString, New ArrayList(1))

		associationRequired(IMO.AHU.ToString).Add(New Parameter("Savers Benefit Association", "SBA"))
		associationRequired(IMO.CIB.ToString).Add(New Parameter("HealthStyle Benefits Association", "HBA"))
		associationRequired(IMO.HA.ToString).Add(New Parameter("United Business Association", "UBA"))
		associationRequired(IMO.FR.ToString).Add(New Parameter("Heartland Alliance of America Association", "HAAA"))
#End Region

#Region "File Names"
		badFileCharacters = New ArrayList(8)
		badFileCharacters.Add("\"c)
		badFileCharacters.Add("/"c)
		badFileCharacters.Add(":"c)
		badFileCharacters.Add("*"c)
		badFileCharacters.Add("?"c)
		badFileCharacters.Add(""""c)
		badFileCharacters.Add("<"c)
		badFileCharacters.Add(">"c)
		badFileCharacters.Add("|"c)

		' Hold file names only; any folder is joined elsewhere.
		pdfTemplates = New Hashtable(3)

		pdfTemplates.Add("cover", New Hashtable(2))
		' Reached as pdfTemplates("cover")("custom") and so on, because "cover" is the one nested
		' entry.
		pdfTemplates("cover").Add("zensanix", "CoverZensanix.pdf")
		pdfTemplates("cover").Add("custom", "CoverCustom.pdf")

		pdfTemplates.Add("matrix", "Matrix.pdf")
		pdfTemplates.Add("quote", "Quote.pdf")
		pdfTemplates.Add("smarttoolhsa", "SmartToolHSA.pdf")

		pdfLookUp = New Hashtable()
		pdfLookUp.Add("association", New Hashtable(4))
		' "N" maps to "Not Selected" here, but reverseLookUp("association") has no "N" key.
		pdfLookUp("association").Add("N", "Not Selected")
		pdfLookUp("association").Add("HAAA", "Heartland Alliance of America Association")
		pdfLookUp("association").Add("HBA", "HealthStyle Benefits Association")
		pdfLookUp("association").Add("SBA", "Savers Benefit Association")
		pdfLookUp("association").Add("UBA", "United Business Association")
		pdfLookUp.Add("coinsurance", New Hashtable())
		' The inner table is filled from the database, so its keys are whatever codes the rates
		' table holds. ORDER BY sort does not survive in a Hashtable.
		cmd.CommandText = "SELECT code, coinsurance FROM rates_plan_coinsurance_codes ORDER BY sort"
		Dim reader As OleDbDataReader = cmd.ExecuteReader()
		' The While loop alone already handles no rows; an empty table leaves the inner Hashtable
		' empty rather than missing.
		If reader.HasRows Then
			While reader.Read()
				pdfLookUp("coinsurance").Add(reader.GetString(0), reader.GetString(1))
			End While
		End If
		' Each reader is closed before the next ExecuteReader on the same command and connection,
		' which allow only one open reader at a time.
		reader.Close()
		pdfLookUp.Add("deductible", New Hashtable())
		cmd.CommandText = "SELECT code, deductible FROM rates_plan_deductible_codes ORDER BY sort"
		reader = cmd.ExecuteReader()
		If reader.HasRows Then
			While reader.Read()
				pdfLookUp("deductible").Add(reader.GetString(0), reader.GetString(1))
			End While
		End If
		reader.Close()
		pdfLookUp.Add("drCopay", New Hashtable(2))
		pdfLookUp("drCopay").Add("4", "4 Visit")
		pdfLookUp("drCopay").Add("0", "Unlimited")
		pdfLookUp.Add("fees", New Hashtable(2))
		pdfLookUp("fees").Add("application", "Application Fee")
		pdfLookUp("fees").Add("association", "Association Fee")
		pdfLookUp.Add("lifeInsurance", New Hashtable(2))
		' Only F and P have labels; looking up "N" returns Nothing from the Hashtable indexer.
		pdfLookUp("lifeInsurance").Add("F", "Life: Family")
		pdfLookUp("lifeInsurance").Add("P", "Life: Primary")
		pdfLookUp.Add("lifetimeMaximum", New Hashtable(3))
		pdfLookUp("lifetimeMaximum").Add("2", "$2,000,000")
		pdfLookUp("lifetimeMaximum").Add("5", "$5,000,000")
		pdfLookUp("lifetimeMaximum").Add("8", "$8,000,000")
		pdfLookUp.Add("planName", New Hashtable())
		' planId is converted to String for the key, so callers must look up with
		' planId.ToString(); a boxed Integer key would not match.
		cmd.CommandText = "SELECT planId, name FROM rates_plans ORDER BY sort"
		reader = cmd.ExecuteReader()
		If reader.HasRows Then
			While reader.Read()
				pdfLookUp("planName").Add(reader.GetInt32(0).ToString(), reader.GetString(1))
			End While
		End If
		reader.Close()
		pdfLookUp.Add("ppoNetwork", New Hashtable())
		' Unlike the other database tables, the key here is the network and the value is its code.
		cmd.CommandText = "SELECT network, code FROM rates_networks ORDER BY sort"
		reader = cmd.ExecuteReader()
		If reader.HasRows Then
			While reader.Read()
				pdfLookUp("ppoNetwork").Add(reader.GetString(0), reader.GetString(1))
			End While
		End If
		reader.Close()
		pdfLookUp.Add("rateGuarantee", New Hashtable(2))
		pdfLookUp("rateGuarantee").Add("12", "12 months")
		pdfLookUp("rateGuarantee").Add("24", "24 months")
		pdfLookUp.Add("rxBenefit", New Hashtable(2))
		pdfLookUp("rxBenefit").Add("CPY", "Copay Plan")
		pdfLookUp("rxBenefit").Add("COI", "Coinsurance Plan")
		pdfLookUp.Add("supplementalAccident", New Hashtable())
		pdfLookUp("supplementalAccident").Add("1", "Supp Acc: $500")
		pdfLookUp("supplementalAccident").Add("2", "Supp Acc: $1,000")

#Region "State Riders"
		pdfLookUp.Add("state_CO_HHC", New Hashtable(1))
		' Only "Y" is labelled for each rider, so a lookup of "N" yields Nothing.
		pdfLookUp("state_CO_HHC").Add("Y", "Home/Hospice Care")
		pdfLookUp.Add("state_GA_BMM", New Hashtable(1))
		pdfLookUp("state_GA_BMM").Add("Y", "Bone Mass")
		pdfLookUp.Add("state_GA_BMT", New Hashtable(1))
		pdfLookUp("state_GA_BMT").Add("Y", "Bone Marrow")
		pdfLookUp.Add("state_GA_HHT", New Hashtable(1))
		pdfLookUp("state_GA_HHT").Add("Y", "Heart Transplant")
		pdfLookUp.Add("state_GA_MDB", New Hashtable(1))
		pdfLookUp("state_GA_MDB").Add("Y", "Mental Disorder")
		pdfLookUp.Add("state_GA_MOB", New Hashtable(1))
		pdfLookUp("state_GA_MOB").Add("Y", "Morbid Obesity")
		pdfLookUp.Add("state_MS_DSM", New Hashtable(1))
		pdfLookUp("state_MS_DSM").Add("Y", "Diabetes Treatment")
		pdfLookUp.Add("state_MS_MAM", New Hashtable(1))
		pdfLookUp("state_MS_MAM").Add("Y", "Mammography Screening")
		pdfLookUp.Add("state_MS_MIL", New Hashtable(1))
		pdfLookUp("state_MS_MIL").Add("Y", "Mental Illness")
		pdfLookUp.Add("state_MS_DAN", New Hashtable(1))
		pdfLookUp("state_MS_DAN").Add("Y", "Dental Anesthesia")
		pdfLookUp.Add("state_MS_CIM", New Hashtable(1))
		pdfLookUp("state_MS_CIM").Add("Y", "Childhood Immunizations")
		pdfLookUp.Add("state_TX_SMB", New Hashtable(1))
		pdfLookUp("state_TX_SMB").Add("Y", "State Mandated Benefits")
#End Region

		pdfLookUp.Add("type", New Hashtable())
		pdfLookUp("type").Add("P", "Preferred")
		pdfLookUp("type").Add("S", "Standard")

		' Built separately from pdfLookUp, and several categories are read from the database a
		' second time rather than copied.
		reverseLookUp = New Hashtable()
		reverseLookUp.Add("association", New Hashtable(3))
		reverseLookUp("association").Add("HBA", "HealthStyle Benefits Association")
		reverseLookUp("association").Add("SBA", "Savers Benefit Association")
		reverseLookUp("association").Add("UBA", "United Business Association")
		reverseLookUp("association").Add("HAAA", "Heartland Alliance of America Association")
		reverseLookUp.Add("coinsurance", New Hashtable())
		' Same query as for pdfLookUp; both tables reflect the rates database as it stood during
		' this constructor.
		cmd.CommandText = "SELECT code, coinsurance FROM rates_plan_coinsurance_codes ORDER BY sort"
		reader = cmd.ExecuteReader()
		If reader.HasRows Then
			While reader.Read()
				reverseLookUp("coinsurance").Add(reader.GetString(0), reader.GetString(1))
			End While
		End If
		reader.Close()
		reverseLookUp.Add("deductible", New Hashtable())
		cmd.CommandText = "SELECT code, deductible FROM rates_plan_deductible_codes ORDER BY sort"
		reader = cmd.ExecuteReader()
		If reader.HasRows Then
			While reader.Read()
				reverseLookUp("deductible").Add(reader.GetString(0), reader.GetString(1))
			End While
		End If
		reader.Close()
		reverseLookUp.Add("drCopay", New Hashtable(2))
		reverseLookUp("drCopay").Add("4", "4 Visit")
		reverseLookUp("drCopay").Add("0", "Unlimited")
		reverseLookUp.Add("fees", New Hashtable(2))
		reverseLookUp("fees").Add("application", "Application Fee")
		reverseLookUp("fees").Add("association", "Association Fee")
		reverseLookUp.Add("lifetimeMaximum", New Hashtable(3))
		reverseLookUp("lifetimeMaximum").Add("2", "$2,000,000")
		reverseLookUp("lifetimeMaximum").Add("5", "$5,000,000")
		reverseLookUp("lifetimeMaximum").Add("8", "$8,000,000")
		reverseLookUp.Add("lifeInsurance", New Hashtable(2))
		' Longer labels than pdfLookUp's "Life: Family" style.
		reverseLookUp("lifeInsurance").Add("F", "Life Insurance: Family")
		reverseLookUp("lifeInsurance").Add("P", "Life Insurance: Primary")
		reverseLookUp.Add("maternity", New Hashtable(1))
		reverseLookUp("maternity").Add("Y", "Maternity")
		reverseLookUp.Add("planCategory", New Hashtable())
		' The inner join leaves out any plan without a matching plan type. The category text must
		' match a PlanCategory member name, because GetPlanCategory parses it.
		cmd.CommandText = "SELECT pl.planId, pt.category FROM rates_plans pl INNER JOIN rates_plan_types pt ON pl.planTypeId = pt.planTypeId"
		reader = cmd.ExecuteReader()
		If reader.HasRows Then
			While reader.Read()
				reverseLookUp("planCategory").Add(reader.GetInt32(0).ToString(), reader.GetString(1))
			End While
		End If
		reader.Close()
		reverseLookUp.Add("planName", New Hashtable())
		cmd.CommandText = "SELECT planId, name FROM rates_plans ORDER BY sort"
		reader = cmd.ExecuteReader()
		If reader.HasRows Then
			While reader.Read()
				reverseLookUp("planName").Add(reader.GetInt32(0).ToString(), reader.GetString(1))
			End While
		End If
		reader.Close()
		reverseLookUp.Add("planTypeId", New Hashtable())
		' Both planId and planTypeId are stored as String.
		cmd.CommandText = "SELECT planId, planTypeId FROM rates_plans ORDER BY sort"
		reader = cmd.ExecuteReader()
		If reader.HasRows Then
			While reader.Read()
				reverseLookUp("planTypeId").Add(reader.GetInt32(0).ToString(), reader.GetInt32(1).ToString())
			End While
		End If
		reader.Close()
		reverseLookUp.Add("ppoNetwork", New Hashtable())
		cmd.CommandText = "SELECT network, code FROM rates_networks ORDER BY sort"
		reader = cmd.ExecuteReader()
		If reader.HasRows Then
			While reader.Read()
				reverseLookUp("ppoNetwork").Add(reader.GetString(0), reader.GetString(1))
			End While
		End If
		reader.Close()
		reverseLookUp.Add("rateGuarantee", New Hashtable(2))
		reverseLookUp("rateGuarantee").Add("12", "12 Months")
		reverseLookUp("rateGuarantee").Add("24", "24 Months")
		reverseLookUp.Add("rxBenefit", New Hashtable(2))
		reverseLookUp("rxBenefit").Add("CPY", "Copay Plan")
		reverseLookUp("rxBenefit").Add("COI", "Coinsurance Plan")
		reverseLookUp.Add("supplementalAccident", New Hashtable(2))
		reverseLookUp("supplementalAccident").Add("1", "Supplemental Accident: $500")
		reverseLookUp("supplementalAccident").Add("2", "Supplemental Accident: $1,000")

#Region "State Riders"
		reverseLookUp.Add("state_CO_HHC", New Hashtable())
		reverseLookUp("state_CO_HHC").Add("Y", "Home Health Care & Hospice Care")
		reverseLookUp.Add("state_GA_BMM", New Hashtable())
		reverseLookUp("state_GA_BMM").Add("Y", "Bone Mass Measurement Testing Rider")
		reverseLookUp.Add("state_GA_BMT", New Hashtable())
		reverseLookUp("state_GA_BMT").Add("Y", "Bone Marrow Transplant Rider")
		reverseLookUp.Add("state_GA_HHT", New Hashtable())
		reverseLookUp("state_GA_HHT").Add("Y", "Human Heart Transplant Rider")
		reverseLookUp.Add("state_GA_MDB", New Hashtable())
		reverseLookUp("state_GA_MDB").Add("Y", "Mental Disorder Benefit Rider")
		reverseLookUp.Add("state_GA_MOB", New Hashtable())
		reverseLookUp("state_GA_MOB").Add("Y", "Morbid Obesity Benefit Rider")
		reverseLookUp.Add("state_MS_DSM", New Hashtable())
		reverseLookUp("state_MS_DSM").Add("Y", "Diabetes Treatment")
		reverseLookUp.Add("state_MS_MAM", New Hashtable())
		reverseLookUp("state_MS_MAM").Add("Y", "Mammography Screening")
		reverseLookUp.Add("state_MS_MIL", New Hashtable())
		reverseLookUp("state_MS_MIL").Add("Y", "Mental Illness")
		reverseLookUp.Add("state_MS_DAN", New Hashtable())
		reverseLookUp("state_MS_DAN").Add("Y", "Dental Anesthesia")
		reverseLookUp.Add("state_MS_CIM", New Hashtable())
		reverseLookUp("state_MS_CIM").Add("Y", "Childhood Immunizations")
		reverseLookUp.Add("state_TX_SMB", New Hashtable(1))
		reverseLookUp("state_TX_SMB").Add("Y", "State Mandated Benefits")
#End Region

		reverseLookUp.Add("type", New Hashtable(2))
		reverseLookUp("type").Add("P", "Preferred")
		reverseLookUp("type").Add("S", "Standard")

		rtfTemplates = New Hashtable(1)
		rtfTemplates.Add("custom", "CoverCustom.rtf")

		sortingLookUp = New Hashtable()
		sortingLookUp.Add("coinsurance", New Hashtable())
		' GetByte requires the sort column to be a one-byte integer; a wider numeric type makes
		' the read throw.
		cmd.CommandText = "SELECT code, sort FROM rates_plan_coinsurance_codes ORDER BY sort"
		reader = cmd.ExecuteReader()
		If reader.HasRows Then
			While reader.Read()
				sortingLookUp("coinsurance").Add(reader.GetString(0), reader.GetByte(1))
			End While
		End If
		reader.Close()
		sortingLookUp.Add("deductible", New Hashtable())
		cmd.CommandText = "SELECT code, sort FROM rates_plan_deductible_codes ORDER BY sort"
		reader = cmd.ExecuteReader()
		If reader.HasRows Then
			While reader.Read()
				sortingLookUp("deductible").Add(reader.GetString(0), reader.GetByte(1))
			End While
		End If
		reader.Close()
		sortingLookUp.Add("planId", New Hashtable())
		' Keyed by planId as a String, the same convention used by the planName tables.
		cmd.CommandText = "SELECT planId, sort FROM rates_plans ORDER BY sort"
		reader = cmd.ExecuteReader()
		If reader.HasRows Then
			While reader.Read()
				sortingLookUp("planId").Add(reader.GetInt32(0).ToString(), reader.GetByte(1))
			End While
		End If
		reader.Close()
#End Region

#Region "States"
		states = New Hashtable(51)
		states.Add("AL", "Alabama")
		states.Add("AK", "Alaska")
		states.Add("AZ", "Arizona")
		states.Add("AR", "Arkansas")
		states.Add("CA", "California")
		states.Add("CO", "Colorado")
		states.Add("CT", "Connecticut")
		states.Add("DC", "District of Columbia")
		states.Add("DE", "Delaware")
		states.Add("FL", "Florida")
		states.Add("GA", "Georgia")
		states.Add("HI", "Hawaii")
		states.Add("ID", "Idaho")
		states.Add("IL", "Illinois")
		states.Add("IN", "Indiana")
		states.Add("IA", "Iowa")
		states.Add("KS", "Kansas")
		states.Add("KY", "Kentucky")
		states.Add("LA", "Louisiana")
		states.Add("ME", "Maine")
		states.Add("MD", "Maryland")
		states.Add("MA", "Massachusetts")
		states.Add("MI", "Michigan")
		states.Add("MN", "Minnesota")
		states.Add("MS", "Mississippi")
		states.Add("MO", "Missouri")
		states.Add("MT", "Montana")
		states.Add("NE", "Nebraska")
		states.Add("NV", "Nevada")
		states.Add("NH", "New Hampshire")
		states.Add("NJ", "New Jersey")
		states.Add("NM", "New Mexico")
		states.Add("NY", "New York")
		states.Add("NC", "North Carolina")
		states.Add("ND", "North Dakota")
		states.Add("OH", "Ohio")
		states.Add("OK", "Oklahoma")
		states.Add("OR", "Oregon")
		states.Add("PA", "Pennsylvania")
		states.Add("RI", "Rhode Island")
		states.Add("SC", "South Carolina")
		states.Add("SD", "South Dakota")
		states.Add("TN", "Tennessee")
		states.Add("TX", "Texas")
		states.Add("UT", "Utah")
		states.Add("VT", "Vermont")
		states.Add("VA", "Virginia")
		states.Add("WA", "Washington")
		states.Add("WV", "West Virginia")
		states.Add("WI", "Wisconsin")
		states.Add("WY", "Wyoming")
#End Region

#Region "valueLookUp (housing values of deductibles and rates_plan_xxxxxx to be used for calculations"
		valueLookUp = New Hashtable()
		valueLookUp.Add("deductible", New Hashtable())
		' GetInt32 requires the value column to be a 32-bit integer; these amounts are the numbers
		' used in calculations.
		cmd.CommandText = "SELECT code, value FROM rates_plan_deductible_codes ORDER BY sort"
		reader = cmd.ExecuteReader()
		If reader.HasRows Then
			While reader.Read()
				valueLookUp("deductible").Add(reader.GetString(0), reader.GetInt32(1))
			End While
		End If
		reader.Close()

#End Region

#Region "zips"
		' The range text uses delimiterZipGroup and delimiterZipRange. For example, the FL entry
		' splits on the comma into 32000-33392 and 33394-34999, which leaves out 33393.
		zips = New ArrayList(51)
		zips.Add(New Parameter("AK", "99500-99999"))
		zips.Add(New Parameter("AL", "35000-36999"))
		zips.Add(New Parameter("AR", "71600-72999"))
		zips.Add(New Parameter("AZ", "85000-86999"))
		zips.Add(New Parameter("CA", "90000-96699"))
		zips.Add(New Parameter("CO", "80000-81699"))
		' Ranges are kept as text so leading zeros such as "06000" survive.
		zips.Add(New Parameter("CT", "06000-06999"))
		zips.Add(New Parameter("DC", "20000-20099,20200-20599"))
		zips.Add(New Parameter("DE", "19700-19999"))
		zips.Add(New Parameter("FL", "32000-33392,33394-34999"))
		zips.Add(New Parameter("GA", "30000-31999,39800-39999"))
		zips.Add(New Parameter("HI", "96700-96999"))
		zips.Add(New Parameter("IA", "50000-52999"))
		zips.Add(New Parameter("ID", "83200-83999"))
		zips.Add(New Parameter("IL", "60000-62999"))
		zips.Add(New Parameter("IN", "46000-47999"))
		zips.Add(New Parameter("KS", "66000-67999"))
		zips.Add(New Parameter("KY", "40000-42999"))
		zips.Add(New Parameter("LA", "70000-71599"))
		zips.Add(New Parameter("MA", "01000-02799"))
		zips.Add(New Parameter("MD", "20600-21999"))
		zips.Add(New Parameter("ME", "03900-04999"))
		zips.Add(New Parameter("MI", "48000-49999"))
		zips.Add(New Parameter("MN", "55000-56999"))
		zips.Add(New Parameter("MO", "63000-65999"))
		zips.Add(New Parameter("MS", "38600-39799"))
		zips.Add(New Parameter("MT", "59000-59999"))
		zips.Add(New Parameter("NC", "27000-28999"))
		zips.Add(New Parameter("ND", "58000-58999"))
		zips.Add(New Parameter("NE", "68000-69999"))
		zips.Add(New Parameter("NH", "03000-03899"))
		zips.Add(New Parameter("NJ", "07000-08999"))
		zips.Add(New Parameter("NM", "87000-88899"))
		zips.Add(New Parameter("NV", "88900-89999"))
		zips.Add(New Parameter("NY", "10000-14999"))
		zips.Add(New Parameter("OH", "43000-45999"))
		zips.Add(New Parameter("OK", "73000-74999"))
		zips.Add(New Parameter("OR", "97000-97999"))
		zips.Add(New Parameter("PA", "15000-19699"))
		zips.Add(New Parameter("RI", "02800-02999"))
		zips.Add(New Parameter("SC", "29000-29999"))
		zips.Add(New Parameter("SD", "57000-57999"))
		zips.Add(New Parameter("TN", "37000-38599"))
		zips.Add(New Parameter("TX", "75000-79999"))
		zips.Add(New Parameter("UT", "84000-84999"))
		zips.Add(New Parameter("VA", "20100-20199,22000-24699"))
		zips.Add(New Parameter("VT", "05000-05999"))
		zips.Add(New Parameter("WA", "98000-99499"))
		zips.Add(New Parameter("WI", "53000-54999"))
		zips.Add(New Parameter("WV", "24700-26999"))
		zips.Add(New Parameter("WY", "82000-83199"))
#End Region

		' All readers are closed by this point, so the connection can be released.
		conn.Dispose()
	End Sub

	''' <summary>
	''' With the default False, it returns the 1st and 15th of last month through two months ahead.
	''' With True, it returns those two days for every month from the earliest to the latest
	''' effectiveDate in rates_trend.
	''' </summary>
	Public Function GetEffectiveDates(Optional applyAdministrativeOverride As Boolean = False) As ArrayList
		'Returns all administrative accessible effective dates, not based on date but rather on multiple factors:
		'1. Seldom overriden by administrator.
		'2. Seldom old effective dates being deleted.
		'3. Seldom overriden administrator zip code overrides.

		Dim mEffectiveDates As New ArrayList()

		If applyAdministrativeOverride Then
			Dim reg As New Registry()
			Dim conn As New Database(reg.SavedQuotesPath, Database.ConnectionType.adminParam)
			Dim cmd As New OleDbCommand("", conn.connection)
			Dim maxDate As Date
			Dim minDate As Date
			Dim tempDate As Date
			Dim reader As OleDbDataReader

			' MIN over an empty table yields NULL, and GetDateTime then throws, so rates_trend
			' must hold at least one row.
			cmd.CommandText = "SELECT MIN(effectiveDate) As effectiveDate FROM rates_trend"
			reader = cmd.ExecuteReader()
			reader.Read()
			minDate = reader.GetDateTime(0)
			reader.Close()

			cmd.CommandText = "SELECT MAX(effectiveDate) As effectiveDate FROM rates_trend"
			reader = cmd.ExecuteReader()
			reader.Read()
			maxDate = reader.GetDateTime(0)
			reader.Close()
			' Both bounds are in memory, so the connection is closed before the loop.
			conn.Dispose()

			' Starting on the 1st makes whole months the unit. If the minimum falls mid-month 3
			' and the maximum is the 10th of month 5, the firsts of months 3, 4 and 5 all pass <=
			' maxDate, giving six entries, including a 15th that lies after maxDate.
			tempDate = New Date(minDate.Year, minDate.Month, 1)
			While (tempDate <= maxDate)
				'Add 1st with respective 15th of all valid administrative dates.
				mEffectiveDates.Add(New Parameter(tempDate.ToString("MM/01/yyyy"), tempDate.ToString("MM/01/yyyy")))
				mEffectiveDates.Add(New Parameter(tempDate.ToString("MM/15/yyyy"), tempDate.ToString("MM/15/yyyy")))

				tempDate = tempDate.AddMonths(1)
			End While

		Else
			'Last months's dateParam + next 3 months
			Dim tempDate = Date.Today.AddMonths(-1)

			' Four months times two days gives eight entries in date order; if today is in month
			' M, they cover months M-1 through M+2.
			For monthsCnt = 0 To 3
				mEffectiveDates.Add(New Parameter(tempDate.AddMonths(monthsCnt).ToString("MM/01/yyyy"), tempDate.AddMonths(monthsCnt).ToString("MM/01/yyyy")))
				mEffectiveDates.Add(New Parameter(tempDate.AddMonths(monthsCnt).ToString("MM/15/yyyy"), tempDate.AddMonths(monthsCnt).ToString("MM/15/yyyy")))
			Next
		End If

		Return mEffectiveDates
	End Function

	''' <summary>
	''' Reads the category text that the constructor loaded from rates_plans joined to
	''' rates_plan_types and converts it to the enum.
	''' </summary>
	Public Function GetPlanCategory(planId As Integer) As PlanCategory
		Dim str As String = reverseLookUp("planCategory")(planId.ToString())
		' Enum.Parse is case-sensitive here. An unknown planId gives Nothing and text with no
		' matching member name is rejected, and both cases throw.
		Return CType([Enum].Parse(GetType(PlanCategory), str), PlanCategory)
	End Function
End Class
