' Keeps one quote in memory, loads it from and stores it to the quote, quote_options and
' quote_proposal_forms tables over OLE DB, and builds PDF bytes for it through pdfBuilder. The
' Item setter is the one general write path: it converts each value by key, stores it only when it
' differs, and then sets _isDirty. Open fills the fields straight from the quote row, then routes
' benefit rows through Item and clears _isDirty at the end. Save checks MeetsSavingRequirements
' and builds the PDF from a Clone. It then inserts or updates the row, reads the new id for an
' insert, and only then rewrites the child rows, because those rows are keyed by _Id. Each Quote,
' clones included, opens its own Database in the constructor, and Dispose releases it.
Imports System.Security.Cryptography
Imports System.Text.Encoding

Partial Public Class Quote
#Region " Declarations "
  ''' <summary>
  ''' Holds four keys: "desc", "file" (a byte array), "path" and "size", where size is the length of
  ''' file. InitializeQuote rebuilds it, Open and Save fill it, and the default property reads it.
  ''' </summary>
  Private attachmentInfo As Hashtable
  ''' <summary>
  ''' Temp path of the last PDF written by Open, PreviewPDF or Save. It is Nothing until one of them
  ''' writes a file, and Close does not clear it.
  ''' </summary>
  Private cachedFilename As String
  ''' <summary>
  ''' Opened in the constructor with the saved-quotes path from appRegistry. Every instance query
  ''' uses its connection, and Dispose passes the call on to it.
  ''' </summary>
  Private quoteDatabase As Database
  ''' <summary>
  ''' Benefit keys that BenefitsSave writes for every state. SetRequiredFields fills the list once,
  ''' and BenefitsSave works on a clone so that the state-specific keys it adds never reach this
  ''' list.
  ''' </summary>
  Private fieldsBenefits As ArrayList
  ''' <summary>
  ''' Maps field names to a Boolean flag. SetRequiredFields fills it, while the checks in
  ''' MeetsQuotingRequirements and MeetsSavingRequirements are written out field by field.
  ''' </summary>
  Private fieldsRequired As Hashtable
  ''' <summary>
  ''' Supplies badFileCharacters to RemoveBadFilenameCharacters.
  ''' </summary>
  Private appParameters As Parameters
  ''' <summary>
  ''' Built with the registry's current version, the calculator version and the templates path. It
  ''' produces the quote, matrix and cover byte arrays that PreviewPDF and Save join together.
  ''' </summary>
  Private pdfBuilder As PDF
  ''' <summary>
  ''' Set once in the constructor, before the database and the PDF builder, because both take its
  ''' paths. It also supplies TemporaryPath, DocumentPath and Registration.
  ''' </summary>
  Private ReadOnly appRegistry As Registry
#End Region

#Region " Properties "
  ''' <summary>
  ''' Builds "last, first", then adds " initial." only when a middle initial is stored. For example,
  ''' Roe, Ann and B give "Roe, Ann B.", and with no initial the result is "Roe, Ann". With blank
  ''' contact fields, as after Copy, the result is ", ".
  ''' </summary>
  Public ReadOnly Property GetApplicant() As String
    Get
      Dim applicant As String

      applicant = _ci_lastName
      applicant &= ", " & _ci_firstName

      If _ci_middleInitial.Length > 0 Then
        applicant &= " " & _ci_middleInitial & "."
      End If

      Return applicant
    End Get
  End Property

  ''' <summary>
  ''' Default indexed property keyed by the Attachment enum. It returns Object, because no As clause
  ''' is given: a byte array for Filename, an Integer for Size and strings otherwise. Any other enum
  ''' value gives "".
  ''' </summary>
  Default Public ReadOnly Property GetAttachment(ByVal item As Attachment)
    Get
      Select Case item
        Case Attachment.Description
          Return attachmentInfo("desc")
        Case Attachment.Filename
          Return attachmentInfo("file")
        Case Attachment.Path
          Return attachmentInfo("path")
        Case Attachment.Size
          Return attachmentInfo("size")
        Case Else
          Return ""
      End Select
    End Get
  End Property

  ''' <summary>
  ''' Set only by Open (for non-copies), PreviewPDF and Save, each right before it writes that file.
  ''' </summary>
  Public ReadOnly Property GetCachedFilename() As String
    Get
      Return cachedFilename
    End Get
  End Property

  ''' <summary>
  ''' Applicant text followed by the id in parentheses. For example, "Roe, Ann B." with id 42 gives
  ''' "Roe, Ann B. (42)", and an unsaved quote shows "(0)".
  ''' </summary>
  Public ReadOnly Property GetDescription() As String
    Get
      Return String.Format("{0} ({1})", GetApplicant, _Id)
    End Get
  End Property

  ''' <summary>
  ''' Appends ".pdf" to GetDescription and then removes every character in badFileCharacters.
  ''' Characters not in that list, such as the comma from GetApplicant, stay unless the list names
  ''' them.
  ''' </summary>
  Public ReadOnly Property GetPDFFilename() As String
    Get
      Return RemoveBadFilenameCharacters(GetDescription & ".pdf")
    End Get
  End Property

  ''' <summary>
  ''' MD5 over the concatenated plan, rating, household and benefit fields, returned as 32 lowercase
  ''' hex characters. Contact fields, the dates of birth, the proposal fields and the id are left
  ''' out, so changing only those gives the same signature. The values are joined without
  ''' separators, so the result depends only on the combined text.
  ''' </summary>
  Public ReadOnly Property GetSignature() As String
    Get
      Dim creator As MD5CryptoServiceProvider = Nothing
      Dim hash As Byte() = Nothing
      Dim signature As String = ""
      Dim bytes As Byte() = Nothing
      Dim value As String = ""
      Dim sigPart As String = ""

      'Gathering non-contact information into one string
      value = _
        _association & _
        _coinsurance & _
        _deductible & _
        _drCopay & _
        _effectiveDate.ToString("yyyyMMdd") & _
        _lifetimeMaximum.ToString & _
        _planId.ToString & _
        _ppoNetwork & _
        _rateGuarantee.ToString & _
        _rxBenefit & _
        _state & _
        _zip.ToString & _
        _childQuote.ToString & _
        _appAge.ToString & _
        _appRateUp.ToString & _
        _appSex & _
        _appTob & _
        _appType & _
        _spsAge.ToString & _
        _spsRateUp.ToString & _
        _spsSex & _
        _spsTob & _
        _spsType & _
        _depCnt.ToString & _
        _depRateUp.ToString & _
        _depRateUp1.ToString & _
        _depRateUp2.ToString & _
        _depRateUp3.ToString & _
        _depRateUp4.ToString & _
        _depRateUp5.ToString & _
        _depRateUp6.ToString & _
        _depRateUp7.ToString & _
        _depRateUp8.ToString & _
        _depRateUp9.ToString & _
        _depRateUp10.ToString & _
        _depSex & _
        _depTob & _
        _lifeInsurance & _
        _maternity & _
        _supplementalAccident & _
        _state_CO_HHC & _
        _state_GA_BMM & _
        _state_GA_BMT & _
        _state_GA_HHT & _
        _state_GA_MDB & _
        _state_GA_MOB & _
        _state_MS_DSM & _
        _state_MS_MAM & _
        _state_MS_MIL & _
        _state_MS_DAN & _
        _state_MS_CIM & _
        _state_TX_SMB

      'Hash the string above
      creator = New MD5CryptoServiceProvider
      ' UTF8 comes from the System.Text.Encoding import, so the same text always hashes to the
      ' same 16 bytes.
      bytes = UTF8.GetBytes(value)
      hash = creator.ComputeHash(bytes)

      'Make the signature
      signature = ""
      ' Hex returns uppercase digits without a leading zero. For example, byte 10 gives "A", which
      ' the padding turns into "0A". Each of the 16 bytes therefore adds exactly two characters.
      For i As Integer = 0 To hash.Length - 1
        sigPart = Hex(hash(i))
        If sigPart.Length = 1 Then sigPart = "0" & sigPart
        signature &= sigPart
      Next
      ' Lowercasing happens once after the loop, so "0A" ends up as "0a".
      signature = signature.ToLower

      Return signature
    End Get
  End Property

  ''' <summary>
  ''' Open, PreviewPDF and Save all call this right before they write, so each call builds a fresh
  ''' name from the current time.
  ''' </summary>
  Public ReadOnly Property GetTMPFilename() As String
    Get
      ' Example: id 42 gives TemporaryPath & "~WelneTra.42.<timestamp>.pdf", where TemporaryPath
      ' is joined with no separator. The stamp only changes once per second, so two caches of the
      ' same id within one second get the same name. Unsaved quotes use id 0.
      Return String.Format("{0}.{1}.{2:yyyyMMddhhmmss}.pdf", appRegistry.TemporaryPath & "~WelneTra", _Id.ToString, DateTime.Now)
    End Get
  End Property

  ''' <summary>
  ''' Set to True only by the Item setter when a stored value changes. InitializeQuote, Open, Save
  ''' and Reset clear it, and the direct field writes in Open never raise it.
  ''' </summary>
  Public ReadOnly Property IsDirty() As Boolean
    Get
      Return _isDirty
    End Get
  End Property
  Private _isDirty As Boolean

  ''' <summary>
  ''' Id 0 marks a quote with no database row. Save picks INSERT or UPDATE by this value, and Open
  ''' refuses 0.
  ''' </summary>
  Public ReadOnly Property IsNew() As Boolean
    Get
      Return _Id = 0
    End Get
  End Property

  ''' <summary>
  ''' String-keyed access to the fields. Keys are upper-cased first, so "zip", "Zip" and "ZIP" all
  ''' match. The getter covers only the benefit and state-option keys, and any other key returns "".
  ''' </summary>
  Public Property Item(ByVal key As String)
    Get
      key = key.ToUpper
      Dim itemValue As String = ""
      ' Only the one-character option fields are readable here. BenefitsSave relies on this when
      ' it calls Item(entry) for each of them.
      Select Case key
        Case "LIFEINSURANCE"
          itemValue = _lifeInsurance
        Case "MATERNITY"
          itemValue = _maternity
        Case "SUPPLEMENTALACCIDENT"
          itemValue = _supplementalAccident
        Case "STATE_CO_HHC"
          itemValue = _state_CO_HHC
        Case "STATE_GA_BMM"
          itemValue = _state_GA_BMM
        Case "STATE_GA_BMT"
          itemValue = _state_GA_BMT
        Case "STATE_GA_HHT"
          itemValue = _state_GA_HHT
        Case "STATE_GA_MDB"
          itemValue = _state_GA_MDB
        Case "STATE_GA_MOB"
          itemValue = _state_GA_MOB
        Case "STATE_MS_DSM"
          itemValue = _state_MS_DSM
        Case "STATE_MS_MAM"
          itemValue = _state_MS_MAM
        Case "STATE_MS_MIL"
          itemValue = _state_MS_MIL
        Case "STATE_MS_DAN"
          itemValue = _state_MS_DAN
        Case "STATE_MS_CIM"
          itemValue = _state_MS_CIM
        Case "STATE_TX_SMB"
          itemValue = _state_TX_SMB
      End Select
      Return itemValue
    End Get
    Set(ByVal Value As Object)
      ' The setter sorts the key into one of four groups (Byte, Int32, Date, String) and converts
      ' Value once for that group. A field changes, and _isDirty rises, only when the converted
      ' value differs from the stored one.
      key = key.ToUpper
      'Converting all values to strings
      If key = "LIFETIMEMAXIMUM" Or key = "RATEGUARANTEE" Or key = "APPAGE" _
        Or key = "APPRATEUP" Or key = "SPSAGE" Or key = "SPSRATEUP" Or key = "CHILDQUOTE" _
        Or key = "DEPCNT" Or key.Contains("DEPRATEUP") Or key = "PROPOSALCOVER" Or key = "PROPOSALQUOTE" Then
        ' Convert.ToByte throws for values outside 0 to 255 or for non-numeric text, so "300"
        ' fails before anything is stored. Doubles are rounded, so 2.5 becomes 2. Because the test
        ' uses Contains("DEPRATEUP"), a key such as "DEPRATEUP11" is converted but matches no
        ' Case, so nothing is stored.
        Dim byteValue As Byte = System.Convert.ToByte(Value)
        Select Case key
          Case "LIFETIMEMAXIMUM"
            If _lifetimeMaximum <> byteValue Then
              _lifetimeMaximum = byteValue
              _isDirty = True
            End If
          Case "RATEGUARANTEE"
            If _rateGuarantee <> byteValue Then
              _rateGuarantee = byteValue
              _isDirty = True
            End If
          Case "APPAGE"
            If _appAge <> byteValue Then
              _appAge = byteValue
              _isDirty = True
            End If
          Case "APPRATEUP"
            If _appRateUp <> byteValue Then
              _appRateUp = byteValue
              _isDirty = True
            End If
          Case "SPSAGE"
            If _spsAge <> byteValue Then
              _spsAge = byteValue
              _isDirty = True
            End If
          Case "SPSRATEUP"
            If _spsRateUp <> byteValue Then
              _spsRateUp = byteValue
              _isDirty = True
            End If
          Case "CHILDQUOTE"
            If _childQuote <> byteValue Then
              _childQuote = byteValue
              _isDirty = True
            End If
          Case "DEPCNT"
            If _depCnt <> byteValue Then
              _depCnt = byteValue
              _isDirty = True
            End If
          Case "DEPRATEUP"
            If _depRateUp <> byteValue Then
              _depRateUp = byteValue
              _isDirty = True
            End If
          Case "DEPRATEUP1"
            If _depRateUp1 <> byteValue Then
              _depRateUp1 = byteValue
              _isDirty = True
            End If
          Case "DEPRATEUP2"
            If _depRateUp2 <> byteValue Then
              _depRateUp2 = byteValue
              _isDirty = True
            End If
          Case "DEPRATEUP3"
            If _depRateUp3 <> byteValue Then
              _depRateUp3 = byteValue
              _isDirty = True
            End If
          Case "DEPRATEUP4"
            If _depRateUp4 <> byteValue Then
              _depRateUp4 = byteValue
              _isDirty = True
            End If
          Case "DEPRATEUP5"
            If _depRateUp5 <> byteValue Then
              _depRateUp5 = byteValue
              _isDirty = True
            End If
          Case "DEPRATEUP6"
            If _depRateUp6 <> byteValue Then
              _depRateUp6 = byteValue
              _isDirty = True
            End If
          Case "DEPRATEUP7"
            If _depRateUp7 <> byteValue Then
              _depRateUp7 = byteValue
              _isDirty = True
            End If
          Case "DEPRATEUP8"
            If _depRateUp8 <> byteValue Then
              _depRateUp8 = byteValue
              _isDirty = True
            End If
          Case "DEPRATEUP9"
            If _depRateUp9 <> byteValue Then
              _depRateUp9 = byteValue
              _isDirty = True
            End If
          Case "DEPRATEUP10"
            If _depRateUp10 <> byteValue Then
              _depRateUp10 = byteValue
              _isDirty = True
            End If
          Case "PROPOSALCOVER"
            If _proposalCover <> byteValue Then
              _proposalCover = byteValue
              _isDirty = True
            End If
          Case "PROPOSALQUOTE"
            If _proposalQuote <> byteValue Then
              _proposalQuote = byteValue
              _isDirty = True
            End If
        End Select
      ElseIf key = "PLANID" Or key = "ZIP" Then
        ' Zip is kept as an Integer, so "01234" is stored as 1234, and GetSignature and the
        ' database both see 1234.
        Dim integerValue As Integer = System.Convert.ToInt32(Value)
        Select Case key
          Case "PLANID"
            If _planId <> integerValue Then
              _planId = integerValue
              _isDirty = True
            End If
          Case "ZIP"
            If _zip <> integerValue Then
              _zip = integerValue
              _isDirty = True
            End If
        End Select
      ElseIf key = "REVISEDDATE" Or key = "EFFECTIVEDATE" Or key = "APPDOB" Or key = "SPSDOB" Then
        ' CDate parses text with the current culture and throws for text it cannot read.
        ' REVISEDDATE passes the conversion but matches no Case below, so _revisedDate changes
        ' only in Open and InitializeQuote.
        Dim dateValue As Date = CDate(Value)
        Select Case key
          Case "EFFECTIVEDATE"
            If _effectiveDate <> dateValue Then
              _effectiveDate = dateValue
              _isDirty = True
            End If
          Case "APPDOB"
            If _appDob <> dateValue Then
              _appDob = dateValue
              _isDirty = True
            End If
          Case "SPSDOB"
            If _spsDob <> dateValue Then
              _spsDob = dateValue
              _isDirty = True
            End If
        End Select
      Else
        ' Every key not caught above lands here. A key that matches no Case in the Select below is
        ' ignored without an error, and a Nothing Value fails at Value.ToString.
        Dim stringValue As String
        ' These keys keep only their first character and are not trimmed. For example, "Yes"
        ' becomes "Y", while " Y" becomes a single space. All other string keys are trimmed but
        ' keep their full length.
        If key = "APPSEX" Or key = "APPTOB" Or key = "APPTYPE" Or key = "SPSSEX" _
          Or key = "SPSTOB" Or key = "SPSTYPE" Or key = "DEPSEX" Or key = "DEPTOB" _
          Or key = "LIFEINSURANCE" Or key = "MATERNITY" Or key = "SUPPLEMENTALACCIDENT" _
          Or key = "STATE_CO_HHC" Or key = "STATE_GA_BMM" Or key = "STATE_GA_BMT" _
          Or key = "STATE_GA_HHT" Or key = "STATE_GA_MDB" Or key = "STATE_GA_MOB" _
          Or key = "STATE_MS_DSM" Or key = "STATE_MS_MAM" Or key = "STATE_MS_MIL" _
          Or key = "STATE_MS_DAN" Or key = "STATE_MS_CIM" Or key = "STATE_TX_SMB" Then
          'Trimming some values to a length of 1
          stringValue = Value.ToString
          If stringValue.Length > 1 Then stringValue = stringValue.Substring(0, 1)
        Else
          stringValue = Value.ToString.Trim
        End If
        Select Case key
          Case "ASSOCIATION"
            If _association <> stringValue Then
              _association = stringValue
              _isDirty = True
            End If
          Case "COINSURANCE"
            If _coinsurance <> stringValue Then
              _coinsurance = stringValue
              _isDirty = True
            End If
          Case "DEDUCTIBLE"
            If _deductible <> stringValue Then
              _deductible = stringValue
              _isDirty = True
            End If
          Case "DRCOPAY"
            If _drCopay <> stringValue Then
              _drCopay = stringValue
              _isDirty = True
            End If
          Case "PPONETWORK"
            If _ppoNetwork <> stringValue Then
              _ppoNetwork = stringValue
              _isDirty = True
            End If
          Case "RXBENEFIT"
            If _rxBenefit <> stringValue Then
              _rxBenefit = stringValue
              _isDirty = True
            End If
          Case "STATE"
            If _state <> stringValue Then
              _state = stringValue
              _isDirty = True
            End If
          Case "APPSEX"
            If _appSex <> stringValue Then
              _appSex = stringValue
              _isDirty = True
            End If
          Case "APPTOB"
            If _appTob <> stringValue Then
              _appTob = stringValue
              _isDirty = True
            End If
          Case "APPTYPE"
            If _appType <> stringValue Then
              _appType = stringValue
              _isDirty = True
            End If
          Case "SPSSEX"
            If _spsSex <> stringValue Then
              _spsSex = stringValue
              _isDirty = True
            End If
          Case "SPSTOB"
            If _spsTob <> stringValue Then
              _spsTob = stringValue
              _isDirty = True
            End If
          Case "SPSTYPE"
            If _spsType <> stringValue Then
              _spsType = stringValue
              _isDirty = True
            End If
          Case "DEPSEX"
            If _depSex <> stringValue Then
              _depSex = stringValue
              _isDirty = True
            End If
          Case "DEPTOB"
            If _depTob <> stringValue Then
              _depTob = stringValue
              _isDirty = True
            End If
          Case "LIFEINSURANCE"
            If _lifeInsurance <> stringValue Then
              _lifeInsurance = stringValue
              _isDirty = True
            End If
          Case "MATERNITY"
            If _maternity <> stringValue Then
              _maternity = stringValue
              _isDirty = True
            End If
          Case "SUPPLEMENTALACCIDENT"
            If _supplementalAccident <> stringValue Then
              _supplementalAccident = stringValue
              _isDirty = True
            End If
          Case "STATE_CO_HHC"
            If _state_CO_HHC <> stringValue Then
              _state_CO_HHC = stringValue
              _isDirty = True
            End If
          Case "STATE_GA_BMM"
            If _state_GA_BMM <> stringValue Then
              _state_GA_BMM = stringValue
              _isDirty = True
            End If
          Case "STATE_GA_BMT"
            If _state_GA_BMT <> stringValue Then
              _state_GA_BMT = stringValue
              _isDirty = True
            End If
          Case "STATE_GA_HHT"
            If _state_GA_HHT <> stringValue Then
              _state_GA_HHT = stringValue
              _isDirty = True
            End If
          Case "STATE_GA_MDB"
            If _state_GA_MDB <> stringValue Then
              _state_GA_MDB = stringValue
              _isDirty = True
            End If
          Case "STATE_GA_MOB"
            If _state_GA_MOB <> stringValue Then
              _state_GA_MOB = stringValue
              _isDirty = True
            End If
          Case "STATE_MS_DSM"
            If _state_MS_DSM <> stringValue Then
              _state_MS_DSM = stringValue
              _isDirty = True
            End If
          Case "STATE_MS_MAM"
            If _state_MS_MAM <> stringValue Then
              _state_MS_MAM = stringValue
              _isDirty = True
            End If
          Case "STATE_MS_MIL"
            If _state_MS_MIL <> stringValue Then
              _state_MS_MIL = stringValue
              _isDirty = True
            End If
          Case "STATE_MS_DAN"
            If _state_MS_DAN <> stringValue Then
              _state_MS_DAN = stringValue
              _isDirty = True
            End If
          Case "STATE_MS_CIM"
            If _state_MS_CIM <> stringValue Then
              _state_MS_CIM = stringValue
              _isDirty = True
            End If
          Case "STATE_TX_SMB"
            If _state_TX_SMB <> stringValue Then
              _state_TX_SMB = stringValue
              _isDirty = True
            End If
          Case "PROPOSALMEMOFILE"
            If _proposalMemoFile <> stringValue Then
              _proposalMemoFile = stringValue
              _isDirty = True
            End If
          Case "PROPOSALMEMOTEXT"
            If _proposalMemoText <> stringValue Then
              _proposalMemoText = stringValue
              _isDirty = True
            End If
          Case "CI_SALUTATION"
            If _ci_salutation <> stringValue Then
              _ci_salutation = stringValue
              _isDirty = True
            End If
          Case "CI_FIRSTNAME"
            If _ci_firstName <> stringValue Then
              _ci_firstName = stringValue
              _isDirty = True
            End If
          Case "CI_MIDDLEINITIAL"
            If _ci_middleInitial <> stringValue Then
              _ci_middleInitial = stringValue
              _isDirty = True
            End If
          Case "CI_LASTNAME"
            If _ci_lastName <> stringValue Then
              _ci_lastName = stringValue
              _isDirty = True
            End If
          Case "CI_ADDRESS1"
            If _ci_address1 <> stringValue Then
              _ci_address1 = stringValue
              _isDirty = True
            End If
          Case "CI_ADDRESS2"
            If _ci_address2 <> stringValue Then
              _ci_address2 = stringValue
              _isDirty = True
            End If
          Case "CI_CITY"
            If _ci_city <> stringValue Then
              _ci_city = stringValue
              _isDirty = True
            End If
          Case "CI_PHONE_A"
            If _ci_phone_a <> stringValue Then
              _ci_phone_a = stringValue
              _isDirty = True
            End If
          Case "CI_PHONE_B"
            If _ci_phone_b <> stringValue Then
              _ci_phone_b = stringValue
              _isDirty = True
            End If
          Case "CI_PHONE_C"
            If _ci_phone_c <> stringValue Then
              _ci_phone_c = stringValue
              _isDirty = True
            End If
          Case "CI_EMAIL"
            If _ci_email <> stringValue Then
              _ci_email = stringValue
              _isDirty = True
            End If
        End Select
      End If
    End Set
  End Property

  ''' <summary>
  ''' Keyed by document id. Save appends each value to DocumentPath to read a form file, and
  ''' ProposalFormsLoad stores "" as every value. The setter keeps the reference it is given and
  ''' does not touch _isDirty.
  ''' </summary>
  Public Property ProposalForms() As Hashtable
    Get
      Return _proposalForms
    End Get
    Set(ByVal Value As Hashtable)
      _proposalForms = Value
    End Set
  End Property
  Private _proposalForms As Hashtable
#End Region

#Region " Variables "
  Public ReadOnly Property Id() As Int32
    Get
      Return _Id
    End Get
  End Property
  Private _Id As Int32 = 0
  ''' <summary>
  ''' Version read from the stored row by Open, or the current version after InitializeQuote. Save
  ''' always writes _currentCalculatorVersion instead, and Clone passes this value to the new
  ''' Quote's constructor.
  ''' </summary>
  Public ReadOnly Property calculatorVersion() As String
    Get
      Return _calculatorVersion
    End Get
  End Property
  Private _calculatorVersion As String
  ''' <summary>
  ''' The version given to the constructor. It is the only version Save ever writes.
  ''' </summary>
  Private ReadOnly _currentCalculatorVersion As String
  ''' <summary>
  ''' Read by Open. Save writes DateTime.Now to revisedDate instead of this field.
  ''' </summary>
  Private _revisedDate As Date

  Public ReadOnly Property association() As String
    Get
      Return _association
    End Get
  End Property
  Private _association As String
  Public ReadOnly Property coinsurance() As String
    Get
      Return _coinsurance
    End Get
  End Property
  Private _coinsurance As String
  Public ReadOnly Property deductible() As String
    Get
      Return _deductible
    End Get
  End Property
  Private _deductible As String
  Public ReadOnly Property drCopay() As String
    Get
      Return _drCopay
    End Get
  End Property
  Private _drCopay As String
  Public ReadOnly Property effectiveDate() As Date
    Get
      Return _effectiveDate
    End Get
  End Property
  ''' <summary>
  ''' 1900/01/01 marks this as unset, and both requirement checks compare against that date.
  ''' </summary>
  Private _effectiveDate As Date
  Public ReadOnly Property lifetimeMaximum() As Byte
    Get
      Return _lifetimeMaximum
    End Get
  End Property
  ''' <summary>
  ''' InitializeQuote starts this at 2, unlike the other numeric fields, which start at 0.
  ''' </summary>
  Private _lifetimeMaximum As Byte
  Public ReadOnly Property planId() As Integer
    Get
      Return _planId
    End Get
  End Property
  Private _planId As Integer
  Public ReadOnly Property ppoNetwork() As String
    Get
      Return _ppoNetwork
    End Get
  End Property
  Private _ppoNetwork As String
  Public ReadOnly Property rateGuarantee() As Byte
    Get
      Return _rateGuarantee
    End Get
  End Property
  Private _rateGuarantee As Byte
  Public ReadOnly Property rxBenefit() As String
    Get
      Return _rxBenefit
    End Get
  End Property
  Private _rxBenefit As String
  Public ReadOnly Property state() As String
    Get
      Return _state
    End Get
  End Property
  Private _state As String
  Public ReadOnly Property zip() As Integer
    Get
      Return _zip
    End Get
  End Property
  ''' <summary>
  ''' Zero means no zip, and both requirement checks report it as missing.
  ''' </summary>
  Private _zip As Integer

  Public ReadOnly Property appAge() As Byte
    Get
      Return _appAge
    End Get
  End Property
  Private _appAge As Byte
  Public ReadOnly Property appDob() As Date
    Get
      Return _appDob
    End Get
  End Property
  ''' <summary>
  ''' Only MeetsSavingRequirements checks this field, and only when _childQuote is 0.
  ''' </summary>
  Private _appDob As Date
  Public ReadOnly Property appRateUp() As Byte
    Get
      Return _appRateUp
    End Get
  End Property
  Private _appRateUp As Byte
  Public ReadOnly Property appSex() As String
    Get
      Return _appSex
    End Get
  End Property
  Private _appSex As String
  Public ReadOnly Property appTob() As String
    Get
      Return _appTob
    End Get
  End Property
  Private _appTob As String
  Public ReadOnly Property appType() As String
    Get
      Return _appType
    End Get
  End Property
  Private _appType As String
  Public ReadOnly Property spsAge() As Byte
    Get
      Return _spsAge
    End Get
  End Property
  Private _spsAge As Byte
  Public ReadOnly Property spsDob() As Date
    Get
      Return _spsDob
    End Get
  End Property
  Private _spsDob As Date
  Public ReadOnly Property spsRateUp() As Byte
    Get
      Return _spsRateUp
    End Get
  End Property
  Private _spsRateUp As Byte
  Public ReadOnly Property spsSex() As String
    Get
      Return _spsSex
    End Get
  End Property
  Private _spsSex As String
  Public ReadOnly Property spsTob() As String
    Get
      Return _spsTob
    End Get
  End Property
  Private _spsTob As String
  Public ReadOnly Property spsType() As String
    Get
      Return _spsType
    End Get
  End Property
  Private _spsType As String

  ''' <summary>
  ''' A non-zero value skips every age and date-of-birth check in both requirement methods.
  ''' </summary>
  Public ReadOnly Property childQuote() As Byte
    Get
      Return _childQuote
    End Get
  End Property
  Private _childQuote As Byte
  Public ReadOnly Property depCnt() As Byte
    Get
      Return _depCnt
    End Get
  End Property
  Private _depCnt As Byte
  Public ReadOnly Property depRateUp() As Byte
    Get
      Return _depRateUp
    End Get
  End Property
  Private _depRateUp As Byte
  Public ReadOnly Property depRateUp1() As Byte
    Get
      Return _depRateUp1
    End Get
  End Property
  Private _depRateUp1 As Byte
  Public ReadOnly Property depRateUp2() As Byte
    Get
      Return _depRateUp2
    End Get
  End Property
  Private _depRateUp2 As Byte
  Public ReadOnly Property depRateUp3() As Byte
    Get
      Return _depRateUp3
    End Get
  End Property
  Private _depRateUp3 As Byte
  Public ReadOnly Property depRateUp4() As Byte
    Get
      Return _depRateUp4
    End Get
  End Property
  Private _depRateUp4 As Byte
  Public ReadOnly Property depRateUp5() As Byte
    Get
      Return _depRateUp5
    End Get
  End Property
  Private _depRateUp5 As Byte
  Public ReadOnly Property depRateUp6() As Byte
    Get
      Return _depRateUp6
    End Get
  End Property
  Private _depRateUp6 As Byte
  Public ReadOnly Property depRateUp7() As Byte
    Get
      Return _depRateUp7
    End Get
  End Property
  Private _depRateUp7 As Byte
  Public ReadOnly Property depRateUp8() As Byte
    Get
      Return _depRateUp8
    End Get
  End Property
  Private _depRateUp8 As Byte
  Public ReadOnly Property depRateUp9() As Byte
    Get
      Return _depRateUp9
    End Get
  End Property
  Private _depRateUp9 As Byte
  Public ReadOnly Property depRateUp10() As Byte
    Get
      Return _depRateUp10
    End Get
  End Property
  Private _depRateUp10 As Byte
  Public ReadOnly Property depSex() As String
    Get
      Return _depSex
    End Get
  End Property
  Private _depSex As String
  Public ReadOnly Property depTob() As String
    Get
      Return _depTob
    End Get
  End Property
  Private _depTob As String

  Public ReadOnly Property proposalCover() As Byte
    Get
      Return _proposalCover
    End Get
  End Property
  ''' <summary>
  ''' Selects the cover in Save: 0 builds a cover with empty text, 1 uses _proposalMemoText, and any
  ''' other value adds no cover. A value of 1 also requires both memo fields in
  ''' MeetsSavingRequirements.
  ''' </summary>
  Private _proposalCover As Byte
  Public ReadOnly Property proposalQuote() As Byte
    Get
      Return _proposalQuote
    End Get
  End Property
  ''' <summary>
  ''' Selects the body in Save: 0 builds the quote, 1 the matrix, and 2 both with the quote first.
  ''' Any other value leaves the body as an empty byte array.
  ''' </summary>
  Private _proposalQuote As Byte
  Public ReadOnly Property proposalMemoFile() As String
    Get
      Return _proposalMemoFile
    End Get
  End Property
  Private _proposalMemoFile As String
  Public ReadOnly Property proposalMemoText() As String
    Get
      Return _proposalMemoText
    End Get
  End Property
  Private _proposalMemoText As String

  Public ReadOnly Property lifeInsurance() As String
    Get
      Return _lifeInsurance
    End Get
  End Property
  ''' <summary>
  ''' The one-character benefit options all start as "N". lifeInsurance, maternity and
  ''' supplementalAccident are saved to quote_options for every state.
  ''' </summary>
  Private _lifeInsurance As String
  Public ReadOnly Property maternity() As String
    Get
      Return _maternity
    End Get
  End Property
  Private _maternity As String
  Public ReadOnly Property supplementalAccident() As String
    Get
      Return _supplementalAccident
    End Get
  End Property
  Private _supplementalAccident As String
  ''' <summary>
  ''' Each state option is written to quote_options only when _state equals the state in its name.
  ''' For example, this one is written only when _state is "CO".
  ''' </summary>
  Public ReadOnly Property state_CO_HHC() As String
    Get
      Return _state_CO_HHC
    End Get
  End Property
  Private _state_CO_HHC As String
  Public ReadOnly Property state_GA_BMM() As String
    Get
      Return _state_GA_BMM
    End Get
  End Property
  Private _state_GA_BMM As String
  Public ReadOnly Property state_GA_BMT() As String
    Get
      Return _state_GA_BMT
    End Get
  End Property
  Private _state_GA_BMT As String
  Public ReadOnly Property state_GA_HHT() As String
    Get
      Return _state_GA_HHT
    End Get
  End Property
  Private _state_GA_HHT As String
  Public ReadOnly Property state_GA_MDB() As String
    Get
      Return _state_GA_MDB
    End Get
  End Property
  Private _state_GA_MDB As String
  Public ReadOnly Property state_GA_MOB() As String
    Get
      Return _state_GA_MOB
    End Get
  End Property
  Private _state_GA_MOB As String
  Public ReadOnly Property state_MS_DSM() As String
    Get
      Return _state_MS_DSM
    End Get
  End Property
  Private _state_MS_DSM As String
  Public ReadOnly Property state_MS_MAM() As String
    Get
      Return _state_MS_MAM
    End Get
  End Property
  Private _state_MS_MAM As String
  Public ReadOnly Property state_MS_MIL() As String
    Get
      Return _state_MS_MIL
    End Get
  End Property
  Private _state_MS_MIL As String
  Public ReadOnly Property state_MS_DAN() As String
    Get
      Return _state_MS_DAN
    End Get
  End Property
  Private _state_MS_DAN As String
  Public ReadOnly Property state_MS_CIM() As String
    Get
      Return _state_MS_CIM
    End Get
  End Property
  Private _state_MS_CIM As String
  Public ReadOnly Property state_TX_SMB() As String
    Get
      Return _state_TX_SMB
    End Get
  End Property
  Private _state_TX_SMB As String

  Public ReadOnly Property ci_salutation() As String
    Get
      Return _ci_salutation
    End Get
  End Property
  Private _ci_salutation As String
  Public ReadOnly Property ci_firstName() As String
    Get
      Return _ci_firstName
    End Get
  End Property
  Private _ci_firstName As String
  Public ReadOnly Property ci_middleInitial() As String
    Get
      Return _ci_middleInitial
    End Get
  End Property
  Private _ci_middleInitial As String
  Public ReadOnly Property ci_lastName() As String
    Get
      Return _ci_lastName
    End Get
  End Property
  Private _ci_lastName As String
  Public ReadOnly Property ci_address1() As String
    Get
      Return _ci_address1
    End Get
  End Property
  Private _ci_address1 As String
  Public ReadOnly Property ci_address2() As String
    Get
      Return _ci_address2
    End Get
  End Property
  Private _ci_address2 As String
  Public ReadOnly Property ci_city() As String
    Get
      Return _ci_city
    End Get
  End Property
  Private _ci_city As String
  ''' <summary>
  ''' Joins the three phone parts. MeetsSavingRequirements flags a length from 1 to 9, so "555" and
  ''' "12" (5 characters) are reported. An empty phone, or one of 10 or more characters, passes.
  ''' </summary>
  Public ReadOnly Property phone() As String
    Get
      Return _ci_phone_a & _ci_phone_b & _ci_phone_c
    End Get
  End Property
  Public ReadOnly Property ci_phone_a() As String
    Get
      Return _ci_phone_a
    End Get
  End Property
  Private _ci_phone_a As String
  Public ReadOnly Property ci_phone_b() As String
    Get
      Return _ci_phone_b
    End Get
  End Property
  Private _ci_phone_b As String
  Public ReadOnly Property ci_phone_c() As String
    Get
      Return _ci_phone_c
    End Get
  End Property
  Private _ci_phone_c As String
  Public ReadOnly Property ci_email() As String
    Get
      Return _ci_email
    End Get
  End Property
  Private _ci_email As String

#End Region

#Region " Methods "
  ''' <summary>
  ''' The order of steps matters. fieldsBenefits must exist before SetRequiredFields adds to it, and
  ''' appRegistry must exist before the Database and PDF objects, which take its paths.
  ''' InitializeQuote runs last, so a new Quote starts with Id 0 and is not dirty.
  ''' </summary>
  Public Sub New(ByVal calculatorVersion As String)
    'Setting the Current Version
    _currentCalculatorVersion = calculatorVersion

    'Starting fresh
    fieldsBenefits = New ArrayList
    appParameters = New Parameters
    appRegistry = New Registry

    'Connecting to the database
    quoteDatabase = New Database(appRegistry.SavedQuotesPath, Database.ConnectionType.Access)

    'PDF Support
    pdfBuilder = New PDF(appRegistry.CurrentVersion, calculatorVersion, appRegistry.TemplatesPath)

    'Verifying field requirements
    SetRequiredFields()

    'Clearing all fields
    InitializeQuote()
  End Sub

  ''' <summary>
  ''' Reads every benefit row for _Id and sends each one through the Item setter, so stored values
  ''' get the same one-character truncation as typed input. Unknown benefit names are ignored. The
  ''' setter may raise _isDirty, which Open clears afterwards.
  ''' </summary>
  Private Sub BenefitsLoad()
    Dim cmd As OleDb.OleDbCommand
    Dim reader As OleDb.OleDbDataReader

    cmd = New OleDb.OleDbCommand("SELECT benefit, benefit_value FROM quote_options WHERE quoteId = ?", quoteDatabase.connection)
    cmd.Parameters.Add("@quoteId", System.Data.OleDb.OleDbType.Integer).Value = _Id
    reader = cmd.ExecuteReader
    If reader.HasRows Then
      ' The HasRows check only skips the loop, because Read returns False on an empty result
      ' anyway.
      While reader.Read
        Item(reader.GetString(0)) = reader.GetString(1)
      End While
    End If
    reader.Close()
  End Sub

  Private Sub BenefitsSave()
    Dim cmd As OleDb.OleDbCommand
    Dim entry As String
    Dim fieldsSupplemental As ArrayList

    'Wiping out supplemental options
    cmd = New OleDb.OleDbCommand("DELETE FROM quote_options WHERE quoteId = ?", quoteDatabase.connection)
    ' This parameter stays on the command after the DELETE and becomes the first placeholder of
    ' each INSERT. OLE DB binds "?" by position, so the parameters must be added in the order
    ' quoteId, benefit, benefit_value.
    cmd.Parameters.Add("@quoteId", System.Data.OleDb.OleDbType.Integer).Value = _Id
    cmd.ExecuteNonQuery()

    'State specific benefits
    fieldsSupplemental = DirectCast(fieldsBenefits.Clone, ArrayList)
    Select Case _state
      Case "CO"
        fieldsSupplemental.Add("state_CO_HHC")
      Case "GA"
        fieldsSupplemental.Add("state_GA_BMM")
        fieldsSupplemental.Add("state_GA_BMT")
        fieldsSupplemental.Add("state_GA_HHT")
        fieldsSupplemental.Add("state_GA_MDB")
        fieldsSupplemental.Add("state_GA_MOB")
      Case "MS"
        fieldsSupplemental.Add("state_MS_DSM")
        fieldsSupplemental.Add("state_MS_MAM")
        fieldsSupplemental.Add("state_MS_MIL")
        fieldsSupplemental.Add("state_MS_DAN")
        fieldsSupplemental.Add("state_MS_CIM")
      Case "TX"
        fieldsSupplemental.Add("state_TX_SMB")
    End Select

    'Saving supplemental options
    cmd.Parameters.Add("@benefit", OleDb.OleDbType.VarChar)
    cmd.Parameters.Add("@benefit_value", OleDb.OleDbType.VarChar)
    ' Any insert that reports 0 rows stops the loop with an exception, and the keys after it are
    ' not written.
    For Each entry In fieldsSupplemental
      cmd.CommandText = "INSERT INTO quote_options (quoteId, benefit, benefit_value) VALUES (?, ?, ?)"
      cmd.Parameters("@benefit").Value = entry
      cmd.Parameters("@benefit_value").Value = Item(entry)
      If cmd.ExecuteNonQuery = 0 Then
        Throw New Exception("Unknown error occurred while trying to save quote benefit (" & entry & ")")
      End If
    Next
  End Sub

  Public Function Clone() As Quote
    ' The clone gets its own Database connection and Id 0, so callers must Dispose it, as
    ' PreviewPDF and Save do. Its current version is this quote's stored calculator version.
    Dim clonedQuote As Quote = New Quote(_calculatorVersion)
    ' Every value goes through the Item setter, so strings are trimmed again and option fields
    ' truncated again. The clone therefore ends up dirty. Proposal fields, ProposalForms, the
    ' attachment and _revisedDate are not copied, so they keep their InitializeQuote values.
    clonedQuote.Item("association") = _association
    clonedQuote.Item("coinsurance") = _coinsurance
    clonedQuote.Item("deductible") = _deductible
    clonedQuote.Item("drCopay") = _drCopay
    clonedQuote.Item("effectiveDate") = _effectiveDate
    clonedQuote.Item("lifetimeMaximum") = _lifetimeMaximum
    clonedQuote.Item("planId") = _planId
    clonedQuote.Item("ppoNetwork") = _ppoNetwork
    clonedQuote.Item("rateGuarantee") = _rateGuarantee
    clonedQuote.Item("rxBenefit") = _rxBenefit
    clonedQuote.Item("state") = _state
    clonedQuote.Item("zip") = _zip
    clonedQuote.Item("appAge") = _appAge
    clonedQuote.Item("appDob") = _appDob
    clonedQuote.Item("appRateUp") = _appRateUp
    clonedQuote.Item("appSex") = _appSex
    clonedQuote.Item("appTob") = _appTob
    clonedQuote.Item("appType") = _appType
    clonedQuote.Item("spsAge") = _spsAge
    clonedQuote.Item("spsDob") = _spsDob
    clonedQuote.Item("spsRateUp") = _spsRateUp
    clonedQuote.Item("spsSex") = _spsSex
    clonedQuote.Item("spsTob") = _spsTob
    clonedQuote.Item("spsType") = _spsType
    clonedQuote.Item("childQuote") = _childQuote
    clonedQuote.Item("depCnt") = _depCnt
    clonedQuote.Item("depRateUp") = _depRateUp
    clonedQuote.Item("depRateUp1") = _depRateUp1
    clonedQuote.Item("depRateUp2") = _depRateUp2
    clonedQuote.Item("depRateUp3") = _depRateUp3
    clonedQuote.Item("depRateUp4") = _depRateUp4
    clonedQuote.Item("depRateUp5") = _depRateUp5
    clonedQuote.Item("depRateUp6") = _depRateUp6
    clonedQuote.Item("depRateUp7") = _depRateUp7
    clonedQuote.Item("depRateUp8") = _depRateUp8
    clonedQuote.Item("depRateUp9") = _depRateUp9
    clonedQuote.Item("depRateUp10") = _depRateUp10
    clonedQuote.Item("depSex") = _depSex
    clonedQuote.Item("depTob") = _depTob
    clonedQuote.Item("lifeInsurance") = _lifeInsurance
    clonedQuote.Item("maternity") = _maternity
    clonedQuote.Item("supplementalAccident") = _supplementalAccident
    clonedQuote.Item("state_CO_HHC") = _state_CO_HHC
    clonedQuote.Item("state_GA_BMM") = _state_GA_BMM
    clonedQuote.Item("state_GA_BMT") = _state_GA_BMT
    clonedQuote.Item("state_GA_HHT") = _state_GA_HHT
    clonedQuote.Item("state_GA_MDB") = _state_GA_MDB
    clonedQuote.Item("state_GA_MOB") = _state_GA_MOB
    clonedQuote.Item("state_MS_DSM") = _state_MS_DSM
    clonedQuote.Item("state_MS_MAM") = _state_MS_MAM
    clonedQuote.Item("state_MS_MIL") = _state_MS_MIL
    clonedQuote.Item("state_MS_DAN") = _state_MS_DAN
    clonedQuote.Item("state_MS_CIM") = _state_MS_CIM
    clonedQuote.Item("state_TX_SMB") = _state_TX_SMB
    clonedQuote.Item("ci_salutation") = _ci_salutation
    clonedQuote.Item("ci_firstName") = _ci_firstName
    clonedQuote.Item("ci_middleInitial") = _ci_middleInitial
    clonedQuote.Item("ci_lastName") = _ci_lastName
    clonedQuote.Item("ci_address1") = _ci_address1
    clonedQuote.Item("ci_address2") = _ci_address2
    clonedQuote.Item("ci_city") = _ci_city
    clonedQuote.Item("ci_phone_a") = _ci_phone_a
    clonedQuote.Item("ci_phone_b") = _ci_phone_b
    clonedQuote.Item("ci_phone_c") = _ci_phone_c
    clonedQuote.Item("ci_email") = _ci_email
    Return clonedQuote
  End Function

  ''' <summary>
  ''' Clears every field but keeps the database connection open, so the same object can Open another
  ''' quote. cachedFilename is left as it was.
  ''' </summary>
  Public Sub Close()
    'Clearing all fields - quote is closed for all practical purposes
    InitializeQuote()
  End Sub

  ''' <summary>
  ''' Puts every field back to a new quote's state: unsaved, clean, made by the current calculator,
  ''' the window's first choices (no spouse "-", options "N"), otherwise empty texts, zero numbers,
  ''' dates of 1900/01/01 (unset), no proposal forms and no attachment.
  ''' </summary>
  Private Sub InitializeQuote()
    ' Sentinel date for "unset". The requirement methods parse the same text to compare against
    ' it, so both places must change together.
    Dim unset As Date = Date.Parse("1900/01/01")

    _Id = 0
    _isDirty = False
    _calculatorVersion = _currentCalculatorVersion
    _revisedDate = unset
    ' A new table on each reset, so ProposalFormsLoad never adds to forms left over from the
    ' previous quote.
    _proposalForms = New Hashtable

    _association = ""
    _coinsurance = ""
    _deductible = ""
    _drCopay = ""
    _effectiveDate = unset
    _lifetimeMaximum = 2
    _planId = 0
    _ppoNetwork = ""
    _rateGuarantee = 0
    _rxBenefit = ""
    _state = ""
    _zip = 0

    _appAge = 0
    _appDob = unset
    _appRateUp = 0
    _appSex = "M"
    _appTob = "N"
    _appType = "P"
    _spsAge = 0
    _spsDob = unset
    _spsRateUp = 0
    ' "-" is the value that makes both requirement methods skip the sps age and sps date-of-birth
    ' checks.
    _spsSex = "-"
    _spsTob = "N"
    _spsType = "P"

    _childQuote = 0
    _depCnt = 0
    _depRateUp = 0
    _depRateUp1 = 0
    _depRateUp2 = 0
    _depRateUp3 = 0
    _depRateUp4 = 0
    _depRateUp5 = 0
    _depRateUp6 = 0
    _depRateUp7 = 0
    _depRateUp8 = 0
    _depRateUp9 = 0
    _depRateUp10 = 0
    _depSex = "M"
    _depTob = "N"

    _proposalCover = 0
    _proposalQuote = 0
    _proposalMemoFile = ""
    _proposalMemoText = ""

    _lifeInsurance = "N"
    _maternity = "N"
    _supplementalAccident = "N"
    _state_CO_HHC = "N"
    _state_GA_BMM = "N"
    _state_GA_BMT = "N"
    _state_GA_HHT = "N"
    _state_GA_MDB = "N"
    _state_GA_MOB = "N"
    _state_MS_DSM = "N"
    _state_MS_MAM = "N"
    _state_MS_MIL = "N"
    _state_MS_DAN = "N"
    _state_MS_CIM = "N"
    _state_TX_SMB = "N"

    _ci_salutation = ""
    _ci_firstName = ""
    _ci_middleInitial = ""
    _ci_lastName = ""
    _ci_address1 = ""
    _ci_address2 = ""
    _ci_city = ""
    _ci_phone_a = ""
    _ci_phone_b = ""
    _ci_phone_c = ""
    _ci_email = ""

    ' An empty byte array, size 0 and an empty path, so the next Save falls back to the default
    ' path under SavedQuotesPath.
    attachmentInfo = New Hashtable
    attachmentInfo("desc") = ""
    attachmentInfo("file") = New Byte() {}
    attachmentInfo("path") = ""
    attachmentInfo("size") = 0
  End Sub

  ''' <summary>
  ''' Loads the stored row without contact fields, then sets Id to 0 and writes no temp file. The
  ''' next Save inserts a new row.
  ''' </summary>
  Public Sub Copy(ByVal quoteId As Int32)
    Open(quoteId, True)
  End Sub

  ''' <summary>
  ''' Refuses the id of the quote now open, then removes its quote row. The row count must be
  ''' non-zero, or nothing further is deleted.
  ''' </summary>
  Public Sub Delete(ByVal quoteId As Int32)
    Dim cmd As OleDb.OleDbCommand

    'Deleteing currently open quotes is strictly forbidden!
    If _Id = quoteId Then Throw New Exception("Unable to delete currently open quote.")

    'Attempt to delete quote
    cmd = New OleDb.OleDbCommand("DELETE FROM quote WHERE quoteId = ?", quoteDatabase.connection)
    cmd.Parameters.Add("@quoteId", System.Data.OleDb.OleDbType.Integer).Value = quoteId

    'Successful?
    If cmd.ExecuteNonQuery = 0 Then Throw New Exception("Failed to delete quote.")

    'Clearing out options for the quote just deleted
    cmd.CommandText = "DELETE FROM quote_options WHERE quoteId = ?"
    cmd.ExecuteNonQuery()
  End Sub

  ''' <summary>
  ''' Passes Dispose on to the Database opened in the constructor. Every Quote, clones included,
  ''' needs this call.
  ''' </summary>
  Public Sub Dispose()
    quoteDatabase.Dispose()
  End Sub

  ''' <summary>
  ''' Shared, so it needs no Quote instance. It builds its own Registry and Database, queries, and
  ''' disposes the database before returning. The string id is given to an Integer parameter.
  ''' </summary>
  Public Shared Function Exists(ByVal quoteId As String) As Boolean
    Dim cmd As OleDb.OleDbCommand
    Dim db As Database
    Dim found As Boolean
    Dim reader As OleDb.OleDbDataReader
    Dim reg As New Registry

    'Connecting to the database
    db = New Database(reg.SavedQuotesPath, Database.ConnectionType.Access)

    'Setting up a data reader
    cmd = New OleDb.OleDbCommand("SELECT quoteId FROM quote WHERE quoteId = ?", db.connection)
    cmd.Parameters.Add("@quoteId", System.Data.OleDb.OleDbType.Integer).Value = quoteId

    'Make it so
    reader = cmd.ExecuteReader
    found = False

    'Check for existence
    If reader.HasRows Then found = reader.Read
    reader.Close()
    db.Dispose()

    Return found
  End Function

  ''' <summary>
  ''' Gives the ByRef list a new ArrayList of labels for the fields that are missing. For example, a
  ''' fresh quote reports 8 labels: Association, Coinsurance, Deductible, Effective Date, Network,
  ''' Plan, Zip and Primary applicant age. Unlike the saving check, it does not check dates of birth
  ''' or contact fields.
  ''' </summary>
  Public Function MeetsQuotingRequirements(ByRef invalid As ArrayList) As Boolean
    'Step #1: Start by saying we have no invalid values
    invalid = New ArrayList

    'Step #2: Begin going through the fields
    If _association = "" Then invalid.Add("Association")
    If _coinsurance = "" Then invalid.Add("Coinsurance")
    If _deductible = "" Then invalid.Add("Deductible")
    If _effectiveDate = Date.Parse("1900/01/01") Then invalid.Add("Effective Date")
    If _ppoNetwork = "" Then invalid.Add("Network")
    If _planId = 0 Then invalid.Add("Plan")
    If _zip = 0 Then invalid.Add("Zip")

    ' A non-zero _childQuote skips the age checks. When it is 0, the sps age is checked only when
    ' _spsSex is not "-".
    If _childQuote = 0 Then
      If _appAge = 0 Then invalid.Add("Primary applicant age")
      If _spsSex <> "-" Then
        'Spouse ages are verified only if a spouse is specified
        If _spsAge = 0 Then invalid.Add("Spouse age")
      End If
    End If

    'Step #3: Return the whether all fields are filled or not
    If invalid.Count = 0 Then
      Return True
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Stricter than the quoting check. Age and date of birth must both be set, and a custom cover
  ''' needs both memo fields. Contact fields are checked only when the flag is True, which Save
  ''' passes and PreviewPDF does not.
  ''' </summary>
  Public Function MeetsSavingRequirements(ByRef missing As ArrayList, Optional ByVal contactInformationVerification As Boolean = True) As Boolean
    'Step #1: Start by saying we have no invalid values
    missing = New ArrayList

    'Step #2: Make sure the soft fields are filled. Some fields are only
    'verificable when other fields have specific values.
    If _proposalCover = 1 And (_proposalMemoFile = "" Or _proposalMemoText = "") Then _
      missing.Add("Custom cover letter was selected, please select a custom cover letter")

    'Step #3: Begin going through the fields
    If _association = "" Then missing.Add("Association")
    If _coinsurance = "" Then missing.Add("Coinsurance")
    If _deductible = "" Then missing.Add("Deductible")
    If _effectiveDate = Date.Parse("1900/01/01") Then missing.Add("Effective Date")
    If _ppoNetwork = "" Then missing.Add("Network")
    If _planId = 0 Then missing.Add("Plan")
    If _zip = 0 Then missing.Add("Zip")

    If _childQuote = 0 Then
      ' The age and date-of-birth pair yields one combined label. A quote with age 40 but an unset
      ' date of birth is still reported.
      If _appAge = 0 Or _appDob = Date.Parse("1900/01/01") Then missing.Add("Primary applicant age/date of birth (if Basic Quote)")
      'Spouse ages are verified only if a spouse is specified
      If _spsSex <> "-" And (_spsAge = 0 Or _spsDob = Date.Parse("1900/01/01")) Then missing.Add("Spouse age/date of birth")
    End If

    If contactInformationVerification Then
      If _ci_firstName = "" Then missing.Add("First Name")
      If _ci_lastName = "" Then missing.Add("Last Name")
      ' The phone check is skipped for an empty phone, so leaving the phone blank is accepted.
      If 0 < phone.Length And phone.Length < 10 Then missing.Add("Phone (Incomplete)")
    End If

    'Step #4: Return the whether all fields are filled or not
    If missing.Count = 0 Then
      Return True
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Steps run in this order: reset, read the quote row, load benefits, load proposal forms, clear
  ''' dirty, then either drop the id for a copy or write the stored PDF to a temp file. It throws
  ''' for id 0 and for an id with no row. Columns read with GetString fail on database nulls, while
  ''' those read through GetValue().ToString turn nulls into "".
  ''' </summary>
  Public Sub Open(ByVal quoteId As Int32, Optional ByVal openAsCopy As Boolean = False)
    Dim cmd As OleDb.OleDbCommand
    Dim reader As OleDb.OleDbDataReader
    Dim sql As String

    If quoteId = 0 Then Throw New Exception("Non-zero value required for quoteId")

    'Resetting the quote. All fields should report empty.
    Close()

    'Reading the core quote information
    sql = "SELECT quoteId, calculatorVersion, revisedDate, association, " & _
            "coinsurance, deductible, drCopay, effectiveDate, " & _
            "lifetimeMaximum, planId, rateGuarantee, rxBenefit, state, zip, " & _
            "ppoNetwork, appAge, appDob, appRateUp, appSex, appTob, appType, " & _
            "spsAge, spsDob, spsRateUp, spsSex, spsTob, spsType, " & _
            "childQuote, depCnt, depRateUp, depSex, depTob, " & _
            "depRateUp1, depRateUp2, depRateUp3, depRateUp4, depRateUp5, depRateUp6, depRateUp7, depRateUp8, depRateUp9, depRateUp10, " & _
            "ci_salutation, ci_firstName, ci_middleInitial, ci_lastName, ci_address1, ci_address2, ci_city, ci_phone_a, ci_phone_b, ci_phone_c, ci_email, " & _
            "proposalCover, proposalQuote, proposalMemoFile, proposalMemoText, " & _
            "pdfFile, pdfPath " & _
          "FROM quote " & _
          "WHERE quoteId = ?"
    Try
      cmd = New OleDb.OleDbCommand(sql, quoteDatabase.connection)
      cmd.Parameters.Add("@quoteId", System.Data.OleDb.OleDbType.Integer).Value = quoteId
      reader = cmd.ExecuteReader

      ' When no row is found, the reader is closed before the exception, so the connection can
      ' still be used afterwards.
      If reader.HasRows Then
        'Reading the quote entry
        reader.Read()

        ' Set for copies too, because BenefitsLoad and ProposalFormsLoad query by _Id. The copy
        ' case puts it back to 0 only after both have run.
        _Id = quoteId
        ' GetByte, GetInt32 and GetDateTime need the column types to match exactly, and a
        ' mismatched column throws here.
        _calculatorVersion = reader.GetString(reader.GetOrdinal("calculatorVersion"))
        _revisedDate = reader.GetDateTime(reader.GetOrdinal("revisedDate"))
        _association = reader.GetString(reader.GetOrdinal("association"))
        _coinsurance = reader.GetString(reader.GetOrdinal("coinsurance"))
        _deductible = reader.GetString(reader.GetOrdinal("deductible"))
        _effectiveDate = reader.GetDateTime(reader.GetOrdinal("effectiveDate"))
        _drCopay = reader.GetValue(reader.GetOrdinal("drCopay")).ToString

        _lifetimeMaximum = reader.GetByte(reader.GetOrdinal("lifetimeMaximum"))
        _planId = reader.GetInt32(reader.GetOrdinal("planId"))
        _ppoNetwork = reader.GetString(reader.GetOrdinal("ppoNetwork"))
        _rateGuarantee = reader.GetByte(reader.GetOrdinal("rateGuarantee"))
        _rxBenefit = reader.GetString(reader.GetOrdinal("rxBenefit"))
        _state = reader.GetString(reader.GetOrdinal("state"))
        _zip = reader.GetInt32(reader.GetOrdinal("zip"))

        _appAge = reader.GetByte(reader.GetOrdinal("appAge"))
        _appDob = reader.GetDateTime(reader.GetOrdinal("appDob"))
        _appRateUp = reader.GetByte(reader.GetOrdinal("appRateUp"))
        _appSex = reader.GetString(reader.GetOrdinal("appSex"))
        _appTob = reader.GetString(reader.GetOrdinal("appTob"))
        _appType = reader.GetString(reader.GetOrdinal("appType"))
        _spsAge = reader.GetByte(reader.GetOrdinal("spsAge"))
        _spsDob = reader.GetDateTime(reader.GetOrdinal("spsDob"))
        _spsRateUp = reader.GetByte(reader.GetOrdinal("spsRateUp"))
        _spsSex = reader.GetString(reader.GetOrdinal("spsSex"))
        _spsTob = reader.GetString(reader.GetOrdinal("spsTob"))
        _spsType = reader.GetString(reader.GetOrdinal("spsType"))

        _childQuote = reader.GetByte(reader.GetOrdinal("childQuote"))
        _depCnt = reader.GetByte(reader.GetOrdinal("depCnt"))
        _depRateUp = reader.GetByte(reader.GetOrdinal("depRateUp"))
        _depRateUp1 = reader.GetByte(reader.GetOrdinal("depRateUp1"))
        _depRateUp2 = reader.GetByte(reader.GetOrdinal("depRateUp2"))
        _depRateUp3 = reader.GetByte(reader.GetOrdinal("depRateUp3"))
        _depRateUp4 = reader.GetByte(reader.GetOrdinal("depRateUp4"))
        _depRateUp5 = reader.GetByte(reader.GetOrdinal("depRateUp5"))
        _depRateUp6 = reader.GetByte(reader.GetOrdinal("depRateUp6"))
        _depRateUp7 = reader.GetByte(reader.GetOrdinal("depRateUp7"))
        _depRateUp8 = reader.GetByte(reader.GetOrdinal("depRateUp8"))
        _depRateUp9 = reader.GetByte(reader.GetOrdinal("depRateUp9"))
        _depRateUp10 = reader.GetByte(reader.GetOrdinal("depRateUp10"))
        _depSex = reader.GetString(reader.GetOrdinal("depSex"))
        _depTob = reader.GetString(reader.GetOrdinal("depTob"))

        ' A copy skips the contact fields, which keep the "" values left by Close.
        If openAsCopy = False Then
          _ci_salutation = reader.GetValue(reader.GetOrdinal("ci_salutation")).ToString
          _ci_firstName = reader.GetString(reader.GetOrdinal("ci_firstName"))
          _ci_middleInitial = reader.GetValue(reader.GetOrdinal("ci_middleInitial")).ToString
          _ci_lastName = reader.GetString(reader.GetOrdinal("ci_lastName"))
          _ci_address1 = reader.GetValue(reader.GetOrdinal("ci_address1")).ToString
          _ci_address2 = reader.GetValue(reader.GetOrdinal("ci_address2")).ToString
          _ci_city = reader.GetValue(reader.GetOrdinal("ci_city")).ToString
          _ci_phone_a = reader.GetValue(reader.GetOrdinal("ci_phone_a")).ToString
          _ci_phone_b = reader.GetValue(reader.GetOrdinal("ci_phone_b")).ToString
          _ci_phone_c = reader.GetValue(reader.GetOrdinal("ci_phone_c")).ToString
          _ci_email = reader.GetValue(reader.GetOrdinal("ci_email")).ToString
        End If

        _proposalCover = reader.GetByte(reader.GetOrdinal("proposalCover"))
        _proposalQuote = reader.GetByte(reader.GetOrdinal("proposalQuote"))
        _proposalMemoFile = reader.GetValue(reader.GetOrdinal("proposalMemoFile")).ToString
        _proposalMemoText = reader.GetValue(reader.GetOrdinal("proposalMemoText")).ToString

        'Pdf attachment
        attachmentInfo("desc") = GetDescription
        attachmentInfo("file") = reader.GetValue(reader.GetOrdinal("pdfFile"))
        attachmentInfo("path") = reader.GetValue(reader.GetOrdinal("pdfPath")).ToString
        ' Late-bound Length on the Object gives the byte count of the stored PDF.
        attachmentInfo("size") = attachmentInfo("file").Length
      Else
        reader.Close()
        Throw New Exception("Could not find Quote #" & quoteId)
      End If
      reader.Close()
    Catch ex As Exception
      Throw ex
    End Try

    'Load benefits into quote
    Try
      BenefitsLoad()
    Catch ex As Exception
      Throw ex
    End Try

    'Load proposal forms into quote
    Try
      ProposalFormsLoad()
    Catch ex As Exception
      Throw ex
    End Try

    'Cleaning the dirty
    _isDirty = False

    ' A copy keeps the loaded attachment bytes and path, but with Id 0 the next Save inserts a new
    ' row.
    If openAsCopy Then
      'Setting is to a new quote
      _Id = 0
    Else
      'Caching the file so it can be opened up as a temp document
      cachedFilename = GetTMPFilename
      Try
        ' Any write failure is replaced by a message naming the temp path, and the original
        ' exception is dropped.
        PDF.SaveToFile(attachmentInfo("file"), cachedFilename)
      Catch ex As Exception
        Throw New Exception("Failed to cache " & cachedFilename)
      End Try
    End If
  End Sub

  ''' <summary>
  ''' Builds the same kind of PDF as Save from a clone, but quoteType and coverLetter come from the
  ''' arguments instead of the stored proposal fields. No proposal forms are added and the database
  ''' is not touched. The result goes only to a temp file. Contact fields are not required here.
  ''' </summary>
  Public Sub PreviewPDF(ByVal qPremiums As Hashtable, ByVal mPremiums As Hashtable, ByVal matrixPlansSelected As Hashtable, ByVal oopMax As Hashtable, ByVal quoteType As Integer, ByVal coverLetter As Integer, Optional ByVal coverLetterText As String = "")
    Dim clonedQuote As Quote = Clone()
    Dim registration As Hashtable = appRegistry.Registration
    Dim missing As ArrayList = New ArrayList

    If Not MeetsSavingRequirements(missing, False) Then
      Dim entry
      Dim status As String = "Please verify the following (required) fields have been completed: " & vbCrLf & vbCrLf
      For Each entry In missing
        status &= " - " & entry & vbCrLf
      Next
      ' The clone is disposed before the exception, so a failed check leaves no open connection
      ' behind.
      clonedQuote.Dispose()
      Throw New Exception(status)
    End If

    Dim file As Byte() = New Byte() {}
    ' 0 builds the quote, 1 the matrix, and 2 joins the quote ahead of the matrix. Any other value
    ' leaves file as an empty byte array.
    Select Case quoteType
      Case 0
        file = pdfBuilder.CreateQuote(clonedQuote, qPremiums, registration)
      Case 1
        file = pdfBuilder.CreateMatrix(clonedQuote, mPremiums, matrixPlansSelected, oopMax, registration)
      Case 2
        Dim quotePDF As Byte() = pdfBuilder.CreateQuote(clonedQuote, qPremiums, registration)
        Dim matrixPDF As Byte() = pdfBuilder.CreateMatrix(clonedQuote, mPremiums, matrixPlansSelected, oopMax, registration)
        file = PDF.Join(quotePDF, matrixPDF)
    End Select

    ' The cover bytes are passed as the first argument to PDF.Join, ahead of the body. A
    ' coverLetter other than 0 or 1 adds no cover.
    Select Case coverLetter
      Case 0
        Dim cover1PDF() As Byte = pdfBuilder.CreateCover(clonedQuote, registration, "")
        file = PDF.Join(cover1PDF, file)
      Case 1
        Dim cover2PDF As Byte() = pdfBuilder.CreateCover(clonedQuote, registration, coverLetterText)
        file = PDF.Join(cover2PDF, file)
    End Select
    clonedQuote.Dispose()

    'Caching the file so it can be opened up as a temp document
    cachedFilename = GetTMPFilename
    Try
      PDF.SaveToFile(file, cachedFilename)
    Catch ex As Exception
      Throw New Exception("Failed to cache " & cachedFilename)
    End Try
  End Sub

  ''' <summary>
  ''' The query selects a literal '' as its second column, so every form id maps to "".
  ''' Hashtable.Add throws ArgumentException if the same documentId appears twice for one quote.
  ''' </summary>
  Private Sub ProposalFormsLoad()
    Dim cmd As OleDb.OleDbCommand
    Dim reader As OleDb.OleDbDataReader

    cmd = New OleDb.OleDbCommand("SELECT documentId, '' FROM quote_proposal_forms WHERE quoteId = ?", quoteDatabase.connection)
    cmd.Parameters.Add("@quoteId", System.Data.OleDb.OleDbType.Integer).Value = _Id
    reader = cmd.ExecuteReader()
    If reader.HasRows Then
      While reader.Read
        _proposalForms.Add(reader.GetString(reader.GetOrdinal("documentId")), reader.GetString(1))
      End While
    End If
    reader.Close()
  End Sub

  Private Sub ProposalFormsSave()
    Dim cmd As OleDb.OleDbCommand
    Dim entry As String

    'Wiping out proposal forms
    cmd = New OleDb.OleDbCommand("DELETE FROM quote_proposal_forms WHERE quoteId = ?", quoteDatabase.connection)
    cmd.Parameters.Add("@quoteId", System.Data.OleDb.OleDbType.Integer).Value = _Id
    cmd.ExecuteNonQuery()

    'Saving proposal forms
    cmd.Parameters.Add("@documentId", OleDb.OleDbType.Integer)
    For Each entry In _proposalForms.Keys
      cmd.CommandText = "INSERT INTO quote_proposal_forms (quoteId, documentId) VALUES (?, ?)"
      cmd.Parameters("@documentId").Value = System.Convert.ToInt32(entry)
      If cmd.ExecuteNonQuery() = 0 Then
        Throw New Exception("Unknown error occurred while trying to save quote proposal form (" & entry & ")")
      End If
    Next
  End Sub

  ''' <summary>
  ''' Removes every occurrence of each listed character. For example, if "/" is in the list,
  ''' "a/b.pdf" becomes "ab.pdf". Characters not listed pass through unchanged.
  ''' </summary>
  Private Function RemoveBadFilenameCharacters(ByVal filename As String) As String
    Dim value As String = filename
    Dim character As Char
    For Each character In appParameters.badFileCharacters
      value = value.Replace(character, "")
    Next
    Return value
  End Function

  ''' <summary>
  ''' Unlike Close, this keeps every field and the attachment. Only the id and the dirty flag
  ''' change, so the next Save inserts a new row with the same content.
  ''' </summary>
  Public Sub Reset()
    'New quote == unsaved quote
    _Id = 0

    'Mark the quote as clean
    _isDirty = False
  End Sub

  ''' <summary>
  ''' Validates with contact fields, builds the PDF, sets up the attachment, and inserts or updates
  ''' the row. For an insert it reads the new id, then rewrites benefits and proposal forms, and
  ''' finally writes the PDF to its path and to a temp file. If a step fails after the row write,
  ''' the database changes already made stay in place.
  ''' </summary>
  Public Sub Save(ByVal qPremiums As Hashtable, ByVal mPremiums As Hashtable, ByVal matrixPlansSelected As Hashtable, ByVal oopMax As Hashtable, Optional ByVal pdfPath As String = Nothing)
    Dim clonedQuote As Quote = Clone()
    Dim registration As Hashtable = appRegistry.Registration
    Dim missing As ArrayList = New ArrayList

    'Verifying that the quote is ready for pdf creation
    If Not MeetsSavingRequirements(missing, True) Then
      Dim entry
      Dim status As String = "Please verify the following (required) fields have been completed: " & vbCrLf & vbCrLf
      For Each entry In missing
        status &= " - " & entry & vbCrLf
      Next
      clonedQuote.Dispose()
      Throw New Exception(status)
    End If

    'Adding the selected proposal forms - They must come after the quote itself
    Dim file As Byte() = New Byte() {}
    ' The stored _proposalQuote picks the body, with the same cases as quoteType in PreviewPDF.
    Select Case _proposalQuote
      Case 0
        file = pdfBuilder.CreateQuote(clonedQuote, qPremiums, registration)
      Case 1
        file = pdfBuilder.CreateMatrix(clonedQuote, mPremiums, matrixPlansSelected, oopMax, registration)
      Case 2
        Dim quotePDF As Byte() = pdfBuilder.CreateQuote(clonedQuote, qPremiums, registration)
        Dim matrixPDF As Byte() = pdfBuilder.CreateMatrix(clonedQuote, mPremiums, matrixPlansSelected, oopMax, registration)
        file = PDF.Join(quotePDF, matrixPDF)
    End Select

    Dim key As String
    Dim formPDF() As Byte
    ' Forms are joined after the body, and the cover is joined in front later. The final order is
    ' cover, body, forms, with the forms in Hashtable enumeration order.
    For Each key In _proposalForms.Keys
      formPDF = PDF.ReadFromFile(appRegistry.DocumentPath & _proposalForms(key))
      file = PDF.Join(file, formPDF)
    Next

    Select Case _proposalCover
      Case 0
        Dim cover1PDF() As Byte = pdfBuilder.CreateCover(clonedQuote, registration, "")
        file = PDF.Join(cover1PDF, file)
      Case 1
        Dim cover2PDF As Byte() = pdfBuilder.CreateCover(clonedQuote, registration, _proposalMemoText)
        file = PDF.Join(cover2PDF, file)
    End Select
    clonedQuote.Dispose()

    'Updating the attachment object
    If attachmentInfo("path") = "" Then
      'Default path
      attachmentInfo("path") = appRegistry.SavedQuotesPath & GetApplicant & ".pdf"
    End If
    If Not pdfPath Is Nothing Then
      'Overriding default path, if such a thing is specified
      attachmentInfo("path") = pdfPath
    End If
    attachmentInfo("desc") = GetDescription
    attachmentInfo("file") = file
    ' Size is taken from the new bytes, so the Binary parameter length and pdfSize match the file
    ' just built.
    attachmentInfo("size") = attachmentInfo("file").Length

    'Setting up the upsert command
    Dim upsert As String

    ' IsNew decides the SQL. The INSERT lists 59 columns and the UPDATE sets the same 59 plus a
    ' trailing quoteId in WHERE.
    If Me.IsNew Then
      upsert = "INSERT INTO quote ( " & _
                  "calculatorVersion, " & _
                  "revisedDate, " & _
                  "association, coinsurance, deductible, drCopay, " & _
                  "effectiveDate, lifetimeMaximum, planId, ppoNetwork, " & _
                  "rateGuarantee, rxBenefit, state, zip, " & _
                  "appAge, appDob, appRateUp, appSex, appTob, appType, " & _
                  "spsAge, spsDob, spsRateUp, spsSex, spsTob, spsType, " & _
                  " " & _
                  "childQuote, " & _
                  "depCnt, depRateUp, depSex, depTob, " & _
                  "depRateUp1, depRateUp2, depRateUp3, depRateUp4, depRateUp5, depRateUp6, depRateUp7, depRateUp8, depRateUp9, depRateUp10, " & _
                  "ci_salutation, ci_firstName, ci_middleInitial, ci_lastName, ci_address1, ci_address2, ci_city, " & _
                  "ci_phone_a, ci_phone_b, ci_phone_c, ci_email, " & _
                  "proposalCover, proposalQuote, proposalMemoFile, proposalMemoText, pdfFile, pdfPath, pdfSize" & _
                ") VALUES ( " & _
                  "?, ?, " & _
                  "?, ?, ?, ?, " & _
                  "?, ?, ?, ?, " & _
                  "?, ?, ?, ?, " & _
                  "?, ?, ?, ?, ?, ?, " & _
                  "?, ?, ?, ?, ?, ?, " & _
                  "?, " & _
                  "?, ?, ?, ?, " & _
                  "?, ?, ?, ?, ?, ?, ?, ?, ?, ?, " & _
                  "?, ?, ?, ?, ?, ?, ?, " & _
                  "?, ?, ?, ?, " & _
                  "?, ?, ?, ?, ?, ?, ?)"
    Else
      upsert = "UPDATE quote SET " & _
                  " calculatorVersion=?, " & _
                  "revisedDate=?, " & _
                  "association=?, " & _
                  "coinsurance=?, " & _
                  "deductible=?, " & _
                  "drCopay=?, " & _
                  "effectiveDate=?, " & _
                  "lifetimeMaximum=?, " & _
                  "planId=?, " & _
                  "ppoNetwork=?, " & _
                  "rateGuarantee=?, " & _
                  "rxBenefit=?, " & _
                  "state=?, " & _
                  "zip=?, " & _
                  "appAge=?, " & _
                  "appDob=?, " & _
                  "appRateUp=?, " & _
                  "appSex=?, " & _
                  "appTob=?, " & _
                  "appType=?, " & _
                  "spsAge=?, " & _
                  "spsDob=?, " & _
                  "spsRateUp=?, " & _
                  "spsSex=?, " & _
                  "spsTob=?, " & _
                  "spsType=?, " & _
                  " " & _
                  "childQuote=?, " & _
                  "depCnt=?, " & _
                  "depRateUp=?, " & _
                  "depSex=?, " & _
                  "depTob=?, " & _
                  "depRateUp1=?, " & _
                  "depRateUp2=?, " & _
                  "depRateUp3=?, " & _
                  "depRateUp4=?, " & _
                  "depRateUp5=?, " & _
                  "depRateUp6=?, " & _
                  "depRateUp7=?, " & _
                  "depRateUp8=?, " & _
                  "depRateUp9=?, " & _
                  "depRateUp10=?, " & _
                  "ci_salutation=?, " & _
                  "ci_firstName=?, " & _
                  "ci_middleInitial=?, " & _
                  "ci_lastName=?, " & _
                  "ci_address1=?, " & _
                  "ci_address2=?, " & _
                  "ci_city=?, " & _
                  "ci_phone_a=?, " & _
                  "ci_phone_b=?, " & _
                  "ci_phone_c=?, " & _
                  "ci_email=?, " & _
                  "proposalCover=?, " & _
                  "proposalQuote=?, " & _
                  "proposalMemoFile=?, " & _
                  "proposalMemoText=?, " & _
                  "pdfFile=?, " & _
                  "pdfPath=?, " & _
                  "pdfSize=?" & _
                "WHERE quoteId = ?"
    End If

    ' OLE DB binds "?" by position, not by name, so the Add calls below must follow the column
    ' order of both statements exactly. Adding, moving or removing a column means changing the
    ' INSERT, the UPDATE and this list together.
    Dim cmd As OleDb.OleDbCommand
    Try
      cmd = New OleDb.OleDbCommand(upsert, quoteDatabase.connection)

      '@calculatorVersion
      cmd.Parameters.Add("@calculatorVersion", OleDb.OleDbType.VarChar).Value = _currentCalculatorVersion
      '@revisedDate
      cmd.Parameters.Add("@revisedDate", OleDb.OleDbType.DBTimeStamp).Value = DateTime.Now.ToString
      'Basic Qualifiers
      cmd.Parameters.Add("@association", OleDb.OleDbType.VarChar).Value = _association
      cmd.Parameters.Add("@coinsurance", OleDb.OleDbType.VarChar).Value = _coinsurance
      cmd.Parameters.Add("@deductible", OleDb.OleDbType.VarChar).Value = _deductible
      cmd.Parameters.Add("@drCopay", OleDb.OleDbType.VarChar).Value = _drCopay
      cmd.Parameters.Add("@effectiveDate", OleDb.OleDbType.DBDate).Value = _effectiveDate
      cmd.Parameters.Add("@lifetimeMaximum", OleDb.OleDbType.TinyInt).Value = _lifetimeMaximum
      cmd.Parameters.Add("@planId", OleDb.OleDbType.Integer).Value = _planId
      cmd.Parameters.Add("@ppoNetwork", OleDb.OleDbType.VarChar).Value = _ppoNetwork
      cmd.Parameters.Add("@rateGuarantee", OleDb.OleDbType.TinyInt).Value = _rateGuarantee
      cmd.Parameters.Add("@rxBenefit", OleDb.OleDbType.VarChar).Value = _rxBenefit
      cmd.Parameters.Add("@state", OleDb.OleDbType.VarChar).Value = _state
      cmd.Parameters.Add("@zip", OleDb.OleDbType.Integer).Value = _zip
      'Applicant Information
      cmd.Parameters.Add("@appAge", OleDb.OleDbType.TinyInt).Value = _appAge
      cmd.Parameters.Add("@appDob", OleDb.OleDbType.DBDate).Value = _appDob
      cmd.Parameters.Add("@appRateUp", OleDb.OleDbType.TinyInt).Value = _appRateUp
      cmd.Parameters.Add("@appSex", OleDb.OleDbType.VarChar).Value = _appSex
      cmd.Parameters.Add("@appTob", OleDb.OleDbType.VarChar).Value = _appTob
      cmd.Parameters.Add("@appType", OleDb.OleDbType.VarChar).Value = _appType
      'Spouse Information
      cmd.Parameters.Add("@spsAge", OleDb.OleDbType.TinyInt).Value = _spsAge
      cmd.Parameters.Add("@spsDob", OleDb.OleDbType.DBDate).Value = _spsDob
      cmd.Parameters.Add("@spsRateUp", OleDb.OleDbType.TinyInt).Value = _spsRateUp
      cmd.Parameters.Add("@spsSex", OleDb.OleDbType.VarChar).Value = _spsSex
      cmd.Parameters.Add("@spsTob", OleDb.OleDbType.VarChar).Value = _spsTob
      cmd.Parameters.Add("@spsType", OleDb.OleDbType.VarChar).Value = _spsType

      'Dependents
      cmd.Parameters.Add("@childQuote", OleDb.OleDbType.TinyInt).Value = _childQuote
      cmd.Parameters.Add("@depCnt", OleDb.OleDbType.TinyInt).Value = _depCnt
      cmd.Parameters.Add("@depRateUp", OleDb.OleDbType.TinyInt).Value = _depRateUp
      cmd.Parameters.Add("@depSex", OleDb.OleDbType.VarChar).Value = _depSex
      cmd.Parameters.Add("@depTob", OleDb.OleDbType.VarChar).Value = _depTob
      cmd.Parameters.Add("@depRateUp1", OleDb.OleDbType.TinyInt).Value = _depRateUp1
      cmd.Parameters.Add("@depRateUp2", OleDb.OleDbType.TinyInt).Value = _depRateUp2
      cmd.Parameters.Add("@depRateUp3", OleDb.OleDbType.TinyInt).Value = _depRateUp3
      cmd.Parameters.Add("@depRateUp4", OleDb.OleDbType.TinyInt).Value = _depRateUp4
      cmd.Parameters.Add("@depRateUp5", OleDb.OleDbType.TinyInt).Value = _depRateUp5
      cmd.Parameters.Add("@depRateUp6", OleDb.OleDbType.TinyInt).Value = _depRateUp6
      cmd.Parameters.Add("@depRateUp7", OleDb.OleDbType.TinyInt).Value = _depRateUp7
      cmd.Parameters.Add("@depRateUp8", OleDb.OleDbType.TinyInt).Value = _depRateUp8
      cmd.Parameters.Add("@depRateUp9", OleDb.OleDbType.TinyInt).Value = _depRateUp9
      cmd.Parameters.Add("@depRateUp10", OleDb.OleDbType.TinyInt).Value = _depRateUp10

      'Contact Information
      cmd.Parameters.Add("@ci_salutation", OleDb.OleDbType.VarChar).Value = _ci_salutation
      cmd.Parameters.Add("@ci_firstName", OleDb.OleDbType.VarChar).Value = _ci_firstName
      cmd.Parameters.Add("@ci_middleInitial", OleDb.OleDbType.VarChar).Value = _ci_middleInitial
      cmd.Parameters.Add("@ci_lastName", OleDb.OleDbType.VarChar).Value = _ci_lastName
      cmd.Parameters.Add("@ci_address1", OleDb.OleDbType.VarChar).Value = _ci_address1
      cmd.Parameters.Add("@ci_address2", OleDb.OleDbType.VarChar).Value = _ci_address2
      cmd.Parameters.Add("@ci_city", OleDb.OleDbType.VarChar).Value = _ci_city
      cmd.Parameters.Add("@ci_phone_a", OleDb.OleDbType.VarChar).Value = _ci_phone_a
      cmd.Parameters.Add("@ci_phone_b", OleDb.OleDbType.VarChar).Value = _ci_phone_b
      cmd.Parameters.Add("@ci_phone_c", OleDb.OleDbType.VarChar).Value = _ci_phone_c
      cmd.Parameters.Add("@ci_email", OleDb.OleDbType.VarChar).Value = _ci_email

      'Custom cover letter
      cmd.Parameters.Add("@proposalCover", OleDb.OleDbType.TinyInt).Value = _proposalCover
      cmd.Parameters.Add("@proposalQuote", OleDb.OleDbType.TinyInt).Value = _proposalQuote
      cmd.Parameters.Add("@proposalMemoFile", OleDb.OleDbType.VarChar).Value = _proposalMemoFile
      cmd.Parameters.Add("@proposalMemoText", OleDb.OleDbType.VarChar).Value = _proposalMemoText

      'Attachment
      cmd.Parameters.Add("@pdfFile", OleDb.OleDbType.Binary, CInt(attachmentInfo("size"))).Value = attachmentInfo("file")
      cmd.Parameters.Add("@pdfPath", OleDb.OleDbType.VarChar).Value = attachmentInfo("path")
      cmd.Parameters.Add("@pdfSize", OleDb.OleDbType.Double).Value = attachmentInfo("size")

      'Closing PrimaryKey
      If Not IsNew Then cmd.Parameters.Add("@quoteId", OleDb.OleDbType.Integer).Value = _Id

      If cmd.ExecuteNonQuery = 0 Then
        Throw New Exception("Unknown occurred while trying to save quote")
      End If
    Catch ex As Exception : Throw ex : End Try

    'Getting the quoteId for foreign keying - don't save quote_options until the quoteId is set!
    If IsNew Then
      Try
        ' Runs on the same connection right after the INSERT, to get the new row's id. The
        ' parameters are cleared because this statement has no placeholders. The id must be set
        ' before BenefitsSave and ProposalFormsSave, which key their rows by _Id.
        cmd.CommandText = "SELECT @@IDENTITY"
        cmd.Parameters.Clear()
        Dim reader As OleDb.OleDbDataReader = cmd.ExecuteReader
        If reader.HasRows Then
          reader.Read()
          _Id = reader.GetInt32(0)
        End If
        reader.Close()
      Catch ex As Exception : Throw ex : End Try
    End If

    'Save benefits to quote
    Try
      ' Runs only after the quote row exists and _Id holds its id.
      BenefitsSave()
    Catch ex As Exception : Throw ex : End Try

    'Save proposal forms
    Try
      ProposalFormsSave()
    Catch ex As Exception : Throw ex : End Try

    'Cleaning the dirty
    _isDirty = False

    'Saving the file onto the hard drive
    Try
      ' The file is written to its saved path first and then to a fresh temp name. Each failure is
      ' reported with the path it was trying to write.
      PDF.SaveToFile(attachmentInfo("file"), attachmentInfo("path"))
    Catch ex As Exception
      Throw New Exception("Failed to save " & attachmentInfo("path"))
    End Try

    'Caching the file so it can be opened up as a temp document
    cachedFilename = GetTMPFilename
    Try
      PDF.SaveToFile(attachmentInfo("file"), cachedFilename)
    Catch ex As Exception
      Throw New Exception("Failed to cache " & cachedFilename)
    End Try
  End Sub

  ''' <summary>
  ''' Setting Id to 0 makes Save insert, so the row that was open before stays unchanged. Unlike
  ''' Save, the pdfPath argument is required here.
  ''' </summary>
  Public Sub SaveAsNew(ByVal qPremiums As Hashtable, ByVal mPremiums As Hashtable, ByVal matrixPlansSelected As Hashtable, ByVal oopMax As Hashtable, ByVal pdfPath As String)
    'Making sure this is a brand new record
    _Id = 0

    'Saving with the new query
    Save(qPremiums, mPremiums, matrixPlansSelected, oopMax, pdfPath)
  End Sub

  ''' <summary>
  ''' Run once from the constructor. It builds a new fieldsRequired table each time, but appends to
  ''' fieldsBenefits, which the constructor creates empty just before.
  ''' </summary>
  Private Sub SetRequiredFields()
    'All "required" fields - Consider updating "MeetsSavingRequirements" when updating this function
    fieldsRequired = New Hashtable
    fieldsRequired.Add("calculatorVersion", True)

    fieldsRequired.Add("proposalCover", True)
    fieldsRequired.Add("proposalQuote", True)
    fieldsRequired.Add("proposalMemoFile", False)
    fieldsRequired.Add("proposalMemoText", False)
    fieldsRequired.Add("proposalForms", False)

    fieldsRequired.Add("association", True)
    fieldsRequired.Add("coinsurance", True)
    fieldsRequired.Add("deductible", True)
    fieldsRequired.Add("drCopay", False)
    fieldsRequired.Add("effectiveDate", True)
    fieldsRequired.Add("lifetimeMaximum", True)
    fieldsRequired.Add("planId", True)
    fieldsRequired.Add("ppoNetwork", True)
    fieldsRequired.Add("rateGuarantee", True)
    fieldsRequired.Add("rxBenefit", False)
    fieldsRequired.Add("state", True)
    fieldsRequired.Add("zip", True)

    fieldsRequired.Add("appAge", True)
    fieldsRequired.Add("appDob", True)
    fieldsRequired.Add("appRateUp", True)
    fieldsRequired.Add("appSex", True)
    fieldsRequired.Add("appTob", True)
    fieldsRequired.Add("appType", True)

    fieldsRequired.Add("spsAge", True)
    fieldsRequired.Add("spsDob", True)
    fieldsRequired.Add("spsRateUp", True)
    fieldsRequired.Add("spsSex", True)
    fieldsRequired.Add("spsTob", True)
    fieldsRequired.Add("spsType", True)

    fieldsRequired.Add("childQuote", True)
    fieldsRequired.Add("depCnt", True)
    fieldsRequired.Add("depRateUp", True)
    fieldsRequired.Add("depRateUp1", True)
    fieldsRequired.Add("depRateUp2", True)
    fieldsRequired.Add("depRateUp3", True)
    fieldsRequired.Add("depRateUp4", True)
    fieldsRequired.Add("depRateUp5", True)
    fieldsRequired.Add("depRateUp6", True)
    fieldsRequired.Add("depRateUp7", True)
    fieldsRequired.Add("depRateUp8", True)
    fieldsRequired.Add("depRateUp9", True)
    fieldsRequired.Add("depRateUp10", True)
    fieldsRequired.Add("depSex", True)
    fieldsRequired.Add("depTob", True)

    fieldsRequired.Add("lifeInsurance", True)
    fieldsRequired.Add("maternity", True)
    fieldsRequired.Add("supplementalAccident", True)
    fieldsRequired.Add("state_CO_HHC", True)
    fieldsRequired.Add("state_GA_BMM", True)
    fieldsRequired.Add("state_GA_BMT", True)
    fieldsRequired.Add("state_GA_HHT", True)
    fieldsRequired.Add("state_GA_MDB", True)
    fieldsRequired.Add("state_GA_MOB", True)
    fieldsRequired.Add("state_MS_DSM", True)
    fieldsRequired.Add("state_MS_MAM", True)
    fieldsRequired.Add("state_MS_MIL", True)
    fieldsRequired.Add("state_MS_DAN", True)
    fieldsRequired.Add("state_MS_CIM", True)
    fieldsRequired.Add("state_TX_SMB", True)

    fieldsRequired.Add("ci_salutation", False)
    fieldsRequired.Add("ci_firstName", True)
    fieldsRequired.Add("ci_middleInitial", False)
    fieldsRequired.Add("ci_lastName", True)
    fieldsRequired.Add("ci_address1", False)
    fieldsRequired.Add("ci_address2", False)
    fieldsRequired.Add("ci_city", False)
    fieldsRequired.Add("ci_phone_a", False)
    fieldsRequired.Add("ci_phone_b", False)
    fieldsRequired.Add("ci_phone_c", False)
    fieldsRequired.Add("ci_email", False)

    'All "constant" fields - Consider updating "Open" when updating these values
    fieldsBenefits.Add("lifeInsurance")
    fieldsBenefits.Add("maternity")
    fieldsBenefits.Add("supplementalAccident")
  End Sub

  ''' <summary>
  ''' Throws with the missing labels when MeetsQuotingRequirements fails. Otherwise it reaches the
  ''' end and returns False, so callers learn of a failure only from the exception.
  ''' </summary>
  Public Function Verify() As Boolean
    Dim status As String = "Please verify "
    Dim entry
    Dim missing As New ArrayList

    If Not MeetsQuotingRequirements(missing) Then
      For Each entry In missing
        status &= entry & ", "
      Next
      ' Drops the trailing ", " left by the loop. For example, missing Plan and Zip gives "Please
      ' verify Plan, Zip".
      Throw New Exception(status.Substring(0, status.Length - 2))
    End If
    Return False
  End Function
#End Region

End Class
