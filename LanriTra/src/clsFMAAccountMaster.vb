''' <summary>
''' Data layer of ucFMAAccountMaster (ACMAST): the company master record, nominal accounts and
''' subledger (debtor/creditor) accounts of one company. It holds the ledger rules of T.95, the
''' account that is loaded and its stored values, and saves, copies and deletes accounts through the
''' table classes clsESPG01 (+ clsMASAS records) for subledger and company accounts and clsESPG01N
''' for nominal accounts, next account numbers through clsESPPAR (T.95) and the change log through
''' clsLogACCOUNTS. The table classes call back into this class late-bound, so those members are
''' Public (GetValue, DataChanged, UpdateMasas, AddToLog, GetCurrencyCode, IsProject ...); it hands
''' the screen values on from the parent.
''' </summary>
Public Class clsFMAAccountMaster
  Inherits clsFMADataLayer

  Dim mstrCompany As String = ""
  Dim mintDecPlaces As Integer = 0
  Dim mstrAccountType As String = ""
  Dim mstrLedgerNo As String = ""
  Dim mstrAccountNo As String = ""
  Dim mblnNewAccount As Boolean = False
  ''' <summary>
  ''' T.95 settings of the current ledger, set by RefreshLedger.
  ''' </summary>
  Dim mblnAutoNumbering As Boolean = False
  Dim mintIncrement As Integer = 1
  Dim mstrCheckDigit As String = "0"
  Dim mstrAccrualLedger As String = ""
  Dim mstrLedgerAccountType As String = ""
  ''' <summary>
  ''' T.94 analysis rules, one character per account class (second digit of the account).
  ''' </summary>
  Dim mstrAnalysisRules As String = ""
  ''' <summary>
  ''' Bank code formats (index 1 to 4) of the bank country, and which code is the IBAN.
  ''' </summary>
  Dim mstrBankFormat(4) As String
  Dim mintBankCodeIBAN As Integer = 0
  Dim mdtCurrency As DataTable = Nothing
  ''' <summary>
  ''' The stored row of the loaded account (ESPG01 or ESPG01N view), Nothing when none is loaded.
  ''' </summary>
  Dim mdvAccount As DataView = Nothing
  Dim mdvCompany As DataView = Nothing

  Dim WithEvents mMasterDataAdapter As New OleDb.OleDbDataAdapter
  Dim WithEvents mMasasDataAdapter As New OleDb.OleDbDataAdapter
  Dim WithEvents mParamsDataAdapter As New OleDb.OleDbDataAdapter
  Dim mParent As ucFMAAccountMaster
  Dim mMaster As clsESPG01
  Dim mNominal As clsESPG01N
  Dim mMasas As clsMASAS
  Dim mParams As clsESPPAR
  Dim mLog As clsLogACCOUNTS

  ''' <summary>
  ''' Must run before any other member; AccountType is set next, and that initialises the table
  ''' class of the account kind.
  ''' </summary>
  Friend Sub Initialise(ByVal Parent As Object, ByVal Company As String, ByVal DecPlaces As Integer, ByVal MenuNo As String)
    mParent = Parent
    mstrCompany = Company

    mMaster = New clsESPG01
    mNominal = New clsESPG01N
    mMaster.mblnNewAccount = False
    mNominal.mblnNewAccount = False
    mMasas = New clsMASAS
    mMasas.Initialise(Company)
    mParams = New clsESPPAR
    mParams.Initialise(Company, "95")
    mLog = New clsLogACCOUNTS
    mLog.Initialise(Company, gApp.SessionNumber, gApp.CurrentFMAUser.UserID, gApp.CurrentFMAUser.RealName, MenuNo)

    mstrAnalysisRules = CNullStr(GetField(SQLSpecificDB("SELECT T94_ANALYSIS_RULES FROM FMAVIEW.T94_VIEW WHERE T94_CO = '" & Replace(mstrCompany, "'", "''") & "'")))
    mintDecPlaces = DecPlaces
  End Sub

  ''' <summary>
  ''' "0" company master, "N" nominal, "" subledger, "C" creditors, "D" debtors (ACMAST's second
  ''' parameter character).
  ''' </summary>
  Friend WriteOnly Property AccountType As String
    Set(ByVal value As String)
      mstrAccountType = CNullStr(value).Trim.ToUpper
      ' The table class of the account kind learns its columns from the table.
      If IsNominal Then
        mNominal.Initialise(mstrCompany, mintDecPlaces, Me)
      Else
        mMaster.Initialise(mstrCompany, mintDecPlaces, Me)
      End If
    End Set
  End Property

  Friend ReadOnly Property IsCompany As Boolean
    Get
      Return mstrAccountType = "0"
    End Get
  End Property
  Friend ReadOnly Property IsNominal As Boolean
    Get
      Return mstrAccountType = "N"
    End Get
  End Property
  Friend ReadOnly Property IsSubledger As Boolean
    Get
      Return mstrAccountType = ""
    End Get
  End Property
  Friend ReadOnly Property IsCreditor As Boolean
    Get
      Return mstrAccountType = "C"
    End Get
  End Property
  Friend ReadOnly Property IsDebtor As Boolean
    Get
      Return mstrAccountType = "D"
    End Get
  End Property

  ''' <summary>
  ''' The currency list of the screen (CODE = symbol, SHORT_CODE = stored code).
  ''' </summary>
  Friend WriteOnly Property CurrencyData As DataTable
    Set(ByVal value As DataTable)
      mdtCurrency = value
    End Set
  End Property

  Public Property NewAccount As Boolean
    Get
      Return mblnNewAccount
    End Get
    Set(ByVal value As Boolean)
      mblnNewAccount = value
      mMaster.mblnNewAccount = value
      mNominal.mblnNewAccount = value
    End Set
  End Property

  ''' <summary>
  ''' Ledger digit and six digits, dots removed. Setting it loads the stored account, if any.
  ''' </summary>
  Friend Property AccountNo As String
    Get
      Return mstrAccountNo
    End Get
    Set(ByVal value As String)
      mstrAccountNo = CNullStr(value).Replace(".", "").Trim
      RefreshAccount()
    End Set
  End Property

  Friend Property LedgerNo As String
    Get
      Return mstrLedgerNo
    End Get
    Set(ByVal value As String)
      mstrLedgerNo = CNullStr(value).Trim
      RefreshLedger()
    End Set
  End Property

  Friend ReadOnly Property AutoNumbering As Boolean
    Get
      Return mblnAutoNumbering
    End Get
  End Property
  Friend ReadOnly Property Increment As Integer
    Get
      Return mintIncrement
    End Get
  End Property
  Friend ReadOnly Property CheckDigit As String
    Get
      Return mstrCheckDigit
    End Get
  End Property
  Friend ReadOnly Property AccrualLedger As String
    Get
      Return mstrAccrualLedger
    End Get
  End Property
  Public ReadOnly Property BankCodeIBAN As Integer
    Get
      Return mintBankCodeIBAN
    End Get
  End Property

  ''' <summary>
  ''' Key of the loaded account: company, seven-character account and "00".
  ''' </summary>
  Private ReadOnly Property DBKey As String
    Get
      Return mstrCompany & mstrAccountNo & "00"
    End Get
  End Property

  Private ReadOnly Property LogFile As clsLogACCOUNTS.LogFiles
    Get
      If IsCompany Then
        Return clsLogACCOUNTS.LogFiles.Company
      ElseIf IsNominal Then
        Return clsLogACCOUNTS.LogFiles.Nominal
      ElseIf IsCreditor OrElse mstrLedgerAccountType = "2" Then
        Return clsLogACCOUNTS.LogFiles.Creditor
      Else
        Return clsLogACCOUNTS.LogFiles.Debtor
      End If
    End Get
  End Property

  ''' <summary>
  ''' Reads the T.95 row of the ledger. When the ledger has no row the previous settings stay.
  ''' </summary>
  Private Sub RefreshLedger()
    Dim dv As DataView = GetView(SQLSpecificDB("SELECT * FROM FMAVIEW.T95_VIEW WHERE T95_CO = '" & Replace(mstrCompany, "'", "''") & "' AND T95_LEDGER = '" & Replace(mstrLedgerNo, "'", "''") & "'"))
    If dv.Count = 0 Then Exit Sub
    With dv.Item(0)
      mstrLedgerAccountType = CNullStr(.Item("T95_ACCOUNT_TYPE")).Trim
      mblnAutoNumbering = (CNullStr(.Item("T95_AUTO_NUMBERING")).Trim = "A")
      mintIncrement = CNullInt(.Item("T95_INCREMENT"))
      If mintIncrement <= 0 Then mintIncrement = 1
      mstrCheckDigit = CNullStr(.Item("T95_CHECK_DIGIT")).Trim
      If mstrCheckDigit.Length = 0 Then mstrCheckDigit = "0"
      mstrAccrualLedger = CNullStr(.Item("T95_ACCRUAL_LEDGER")).Trim
    End With
  End Sub

  ''' <summary>
  ''' Loads the stored row of AccountNo: ESPG01N for nominal accounts, ESPG01 (with its MASAS
  ''' records and bank details) for the others.
  ''' </summary>
  Private Sub RefreshAccount()
    If mstrAccountNo.Length = 0 Then
      mdvAccount = Nothing
    ElseIf IsNominal Then
      mdvAccount = mNominal.GetDataView(DBKey)
    Else
      mdvAccount = mMaster.GetDataView(DBKey)
      ' The bank code boxes follow the loaded account's bank country.
      If mdvAccount.Count > 0 Then RefreshBankDetails(CNullStr(mdvAccount.Item(0).Item("BANK_COUNTRY")), "", ",", ";")
    End If
  End Sub

  ''' <summary>
  ''' Called after a new account is saved, so the stored values are those just written.
  ''' </summary>
  Friend Sub SetDataLoaded()
    RefreshAccount()
  End Sub

  ''' <summary>
  ''' The stored value of a column in the form the screen shows, or "" for a new account, when no
  ''' account is loaded or when the account's table has no such column.
  ''' </summary>
  Friend Function GetOrigValue(ByVal ColName As String) As String
    Dim objValue As Object = ""
    If mblnNewAccount OrElse mdvAccount Is Nothing OrElse mdvAccount.Count = 0 Then Return ""
    If Not mdvAccount.Table.Columns.Contains(ColName) Then Return ""
    objValue = CNullStr(mdvAccount.Item(0).Item(ColName))
    If IsNominal Then
      mNominal.DataReadFromSource(ColName, CStr(objValue), objValue)
    Else
      mMaster.DataReadFromSource(ColName, CStr(objValue), objValue)
    End If
    Return CNullStr(objValue)
  End Function

  ''' <summary>
  ''' Old value (ValueFrom) and screen value (ValueTo) of a column, from the parent's panels.
  ''' </summary>
  Public Function GetValue(ByVal ColName As String, ByRef ValueFrom As String, ByRef ValueTo As String) As Boolean
    Return mParent.GetValue(ColName, ValueFrom, ValueTo)
  End Function

  Public Function DataChanged(ByVal ColName As String) As Boolean
    Return mParent.DataChanged(ColName)
  End Function

  ''' <summary>
  ''' Translates a currency between the stored short code and the symbol the screen shows: Column
  ''' names the column Value is found in (SHORT_CODE by default, or CODE), and the other column is
  ''' returned. A value not in the list is returned as it is.
  ''' </summary>
  Public Function GetCurrencyCode(ByVal Value As String, Optional ByVal Column As String = "SHORT_CODE") As String
    Dim strOther As String = If(Column = "CODE", "SHORT_CODE", "CODE")
    If mdtCurrency Is Nothing Then Return Value
    For Each dr As DataRow In mdtCurrency.Rows
      If CNullStr(dr.Item(Column)).Trim = CNullStr(Value).Trim Then Return CNullStr(dr.Item(strOther)).Trim
    Next
    Return Value
  End Function

  ''' <summary>
  ''' The home currency, stored as short code "00".
  ''' </summary>
  Friend ReadOnly Property DefaultCurrency As String
    Get
      Return "00"
    End Get
  End Property

  ''' <summary>
  ''' The company master record (account 0000000), whose country and payment terms are the
  ''' defaults of a new account.
  ''' </summary>
  Private ReadOnly Property CompanyRecord As DataView
    Get
      If mdvCompany Is Nothing Then mdvCompany = mMaster.GetDataView(mstrCompany & "000000000")
      Return mdvCompany
    End Get
  End Property

  Friend ReadOnly Property DefaultCountry As String
    Get
      If CompanyRecord.Count > 0 AndAlso CNullStr(CompanyRecord.Item(0).Item("COUNTRY")).Trim.Length > 0 Then
        Return CNullStr(CompanyRecord.Item(0).Item("COUNTRY")).Trim
      End If
      Return GetFMACompanyCountryCode(mstrCompany)
    End Get
  End Property

  Friend ReadOnly Property PaymentTerms As String
    Get
      If CompanyRecord.Count > 0 Then Return CNullStr(CompanyRecord.Item(0).Item("PAYMENT_TERMS")).Trim
      Return ""
    End Get
  End Property

  ''' <summary>
  ''' Postings of the account in the account history.
  ''' </summary>
  Private Function HasPostings() As Boolean
    Return CDbl(GetField(SQLSpecificDB("SELECT COUNT(*) FROM EUROBS.ACCOUNT_HISTORY WHERE COMPANY_ACCOUNT = '" & Replace(mstrCompany & mstrAccountNo, "'", "''") & "'"))) > 0
  End Function

  ''' <summary>
  ''' An account can be deleted only while it has no postings; the company record never.
  ''' </summary>
  Friend Function ValidDelete(ByRef Msg As String) As Boolean
    If IsCompany OrElse mstrAccountNo.Length = 0 Then
      Msg = LGS("W51-MESS-E15", "Access not permitted")
      Return False
    ElseIf HasPostings() Then
      Msg = LGS("W51-NO-DEL-POSTINGS", "Account not deleted due to existing postings")
      Return False
    End If
    Return True
  End Function

  Friend ReadOnly Property DeleteNominal As Boolean
    Get
      Return ValidDelete("")
    End Get
  End Property

  ''' <summary>
  ''' The currency of a nominal account can be changed while it is new or has no postings.
  ''' </summary>
  Friend ReadOnly Property ChangeCurrency As Boolean
    Get
      Return mblnNewAccount OrElse Not HasPostings()
    End Get
  End Property

  ''' <summary>
  ''' Only a nominal account kept in a foreign currency is revalued.
  ''' </summary>
  Friend ReadOnly Property ChangeRevaluation As Boolean
    Get
      Return mParent.IsCurrency
    End Get
  End Property

  Friend Function AccountExists(ByVal Account As String) As Boolean
    Dim strKey As String = mstrCompany & Account.Replace(".", "").Trim & "00"
    Dim strTable As String = If(IsNominal, "EUROBS.ESPG01N", "EUROBS.ESPG01")
    Return CDbl(GetField(SQLSpecificDB("SELECT COUNT(*) FROM " & strTable & " WHERE G01_DBKEY = '" & Replace(strKey, "'", "''") & "'"))) > 0
  End Function

  Friend Function OKToAddAccountNumber(ByVal Ledger As String) As Boolean
    Return mParams.OKToAddAccountNumber(Ledger, mintIncrement)
  End Function

  Friend Function CalculateCheckDigit(ByVal Value As String) As String
    Return mParams.CalculateCheckDigit(mstrLedgerNo, mstrCheckDigit, Value)
  End Function

#Region "Analysis"

  ''' <summary>
  ''' Account class: the second digit of a nominal account.
  ''' </summary>
  Private ReadOnly Property AccountClass As Integer
    Get
      If mstrAccountNo.Length >= 2 AndAlso IsNumeric(mstrAccountNo.Substring(1, 1)) Then Return CInt(mstrAccountNo.Substring(1, 1))
      Return -1
    End Get
  End Property

  ''' <summary>
  ''' The T.94 analysis rule of the account's class.
  ''' </summary>
  Friend ReadOnly Property ClassRuleCode As Object
    Get
      If AccountClass >= 0 AndAlso mstrAnalysisRules.Length > AccountClass Then Return mstrAnalysisRules.Chars(AccountClass).ToString
      Return ""
    End Get
  End Property

  Friend ReadOnly Property ClassRule As String
    Get
      Dim strRule As String = CStr(ClassRuleCode)
      For Each dr As DataRow In GetAnalysisTypes().Rows
        If CStr(dr.Item("CODE")) = strRule AndAlso strRule.Trim.Length > 0 Then Return strRule & " - " & CStr(dr.Item("NAME"))
      Next
      Return strRule
    End Get
  End Property

  ''' <summary>
  ''' Title of the account's class, as the nominal master data gives it for accounts of that class.
  ''' </summary>
  Friend ReadOnly Property ClassName As String
    Get
      If mstrAccountNo.Length < 2 Then Return ""
      Return CNullStr(GetField(SQLSpecificDB("SELECT MAX(ACCOUNT_CLASS_TITLE) FROM FMAVIEW.WSO_NOMINAL_ACCOUNT_MASTER WHERE COMPANY_NUMBER = '" & Replace(mstrCompany, "'", "''") & "' AND SUBSTR(ACCOUNT_NUMBER,1,2) = '" & Replace(mstrAccountNo.Substring(0, 2), "'", "''") & "'"))).Trim
    End Get
  End Property

  ''' <summary>
  ''' Group name of the account, or for a new account that of the accounts of its group (the first
  ''' three digits).
  ''' </summary>
  Friend ReadOnly Property GroupName As String
    Get
      If mstrAccountNo.Length < 3 Then Return ""
      If Not mblnNewAccount AndAlso mdvAccount IsNot Nothing AndAlso mdvAccount.Count > 0 AndAlso mdvAccount.Table.Columns.Contains("AC_GROUP_NAME") Then
        If CNullStr(mdvAccount.Item(0).Item("AC_GROUP_NAME")).Trim.Length > 0 Then Return CNullStr(mdvAccount.Item(0).Item("AC_GROUP_NAME")).Trim
      End If
      Return CNullStr(GetField(SQLSpecificDB("SELECT MAX(AC_GROUP_NAME) FROM EUROBS.ESPG01N WHERE SUBSTR(G01_DBKEY,1,6) = '" & Replace(mstrCompany & mstrAccountNo.Substring(0, 3), "'", "''") & "'"))).Trim
    End Get
  End Property

  ''' <summary>
  ''' Analysis types, as the rules letters of clsValidFMABookingCodes: P/p project, C/c cost
  ''' centre, B/b both, 3 project with optional cost centre, 5 cost centre with optional project, E
  ''' either, A A-code, F fixed asset; lower case makes the code optional.
  ''' </summary>
  Public Function IsProject(ByVal AnalysisType As String) As Boolean
    Select Case CNullStr(AnalysisType)
      Case "P", "p", "B", "b", "3", "5", "E" : Return True
      Case Else : Return False
    End Select
  End Function
  Public Function IsCostCentre(ByVal AnalysisType As String) As Boolean
    Select Case CNullStr(AnalysisType)
      Case "C", "c", "B", "b", "3", "5", "E" : Return True
      Case Else : Return False
    End Select
  End Function
  Public Function IsACode(ByVal AnalysisType As String) As Boolean
    Return CNullStr(AnalysisType).ToUpper = "A"
  End Function
  Public Function IsFixedAsset(ByVal AnalysisType As String) As Boolean
    Return CNullStr(AnalysisType).ToUpper = "F"
  End Function

  ''' <summary>
  ''' The analysis types (CODE, NAME) a rule allows: every type whose codes the rule allows too, and
  ''' no analysis. Without a rule, all types.
  ''' </summary>
  Friend Function GetAnalysisTypes(Optional ByVal Rule As Object = Nothing) As DataTable
    Dim dt As New DataTable
    Dim strRule As String = CNullStr(Rule).Trim
    dt.Columns.Add("CODE", GetType(String))
    dt.Columns.Add("NAME", GetType(String))
    dt.Rows.Add(" ", LGS("litNone", "None"))
    For Each strType As String In New String() {"P", "p", "C", "c", "B", "b", "3", "5", "E", "A", "F"}
      If strRule.Length > 0 Then
        If IsProject(strType) AndAlso Not IsProject(strRule) Then Continue For
        If IsCostCentre(strType) AndAlso Not IsCostCentre(strRule) Then Continue For
        If IsACode(strType) AndAlso Not IsACode(strRule) Then Continue For
        If IsFixedAsset(strType) AndAlso Not IsFixedAsset(strRule) Then Continue For
      End If
      dt.Rows.Add(strType, AnalysisTypeName(strType))
    Next
    Return dt
  End Function

  Private Function AnalysisTypeName(ByVal AnalysisType As String) As String
    Select Case AnalysisType
      Case "P" : Return LGS("litProject", "Project")
      Case "p" : Return LGS("litProjectOptional", "Project (optional)")
      Case "C" : Return LGS("litCostCentre", "Cost Centre")
      Case "c" : Return LGS("litCostCentreOptional", "Cost Centre (optional)")
      Case "B" : Return LGS("litProjectCostCentre", "Project and Cost Centre")
      Case "b" : Return LGS("litProjectCostCentreOptional", "Project and Cost Centre (optional)")
      Case "3" : Return LGS("litProjectOptCostCentre", "Project, optional Cost Centre")
      Case "5" : Return LGS("litCostCentreOptProject", "Cost Centre, optional Project")
      Case "E" : Return LGS("litProjectOrCostCentre", "Project or Cost Centre")
      Case "A" : Return LGS("litACode", "A-Code")
      Case "F" : Return LGS("litFixedAsset", "Fixed Asset")
      Case Else : Return AnalysisType
    End Select
  End Function

#End Region

#Region "Tax and bank"

  ''' <summary>
  ''' A tax type is valid when T.91 holds it for the company and it is not barred from use ("N").
  ''' NoteTaxType receives its usage (" ", "E" or "F" for EU types, "X").
  ''' </summary>
  Friend Function ValidTaxType(ByVal TaxType As String, ByRef Msg As String, ByRef NoteTaxType As String) As Boolean
    Dim dv As DataView = GetView(SQLSpecificDB("SELECT T91_USAGE FROM FMAVIEW.T91_VIEW_ALL_CO WHERE T91_CO = '" & Replace(mstrCompany, "'", "''") & "' AND RTRIM(T91_TAX_TYPE) = '" & Replace(TaxType.Trim, "'", "''") & "'"))
    If dv.Count = 0 OrElse CNullStr(dv.Item(0).Item("T91_USAGE")).Trim = "N" Then
      Msg = LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, mParent.lblVatType.Text.Replace(":", ""))
      Return False
    End If
    NoteTaxType = CNullStr(dv.Item(0).Item("T91_USAGE")).Trim
    Return True
  End Function

  ''' <summary>
  ''' Shows the bank code boxes the bank country uses. BankCodes describes them as
  ''' "name,format;name,format;..." (FieldSeparator, CodeSeparator), and when empty it is read from
  ''' the country's T.T2 row. A format holds n for a digit, a for a letter, x for any character; a
  ''' code named IBAN is the IBAN.
  ''' </summary>
  Friend Sub RefreshBankDetails(ByVal BankCountry As String, ByVal BankCodes As String, ByVal FieldSeparator As String, ByVal CodeSeparator As String)
    Dim strCodes() As String
    Dim strParts() As String

    If BankCodes.Length = 0 AndAlso BankCountry.Trim.Length > 0 Then
      BankCodes = CNullStr(GetField(SQLSpecificDB("SELECT MAX(TT2_BANK_CODES) FROM FMAVIEW.TT2_VIEW_ALL_CO WHERE TT2_CO = '" & Replace(mstrCompany, "'", "''") & "' AND RTRIM(TT2_P1 @@ ' ' @@ TT2_STYLE) = '" & Replace(BankCountry.Trim, "'", "''") & "'")))
    End If
    strCodes = BankCodes.Split(CodeSeparator)
    mintBankCodeIBAN = 0
    For i As Integer = 1 To 4
      mstrBankFormat(i) = ""
      If BankCountry.Trim.Length > 0 AndAlso i <= strCodes.Length AndAlso strCodes(i - 1).Trim.Length > 0 Then
        strParts = strCodes(i - 1).Split(FieldSeparator)
        mstrBankFormat(i) = If(strParts.Length > 1, strParts(1).Trim, "")
        mParent.lblBankCode(i).Text = strParts(0).Trim & ":"
        mParent.lblBankFormat(i).Text = mstrBankFormat(i)
        If mstrBankFormat(i).Length > 0 Then mParent.tjtxtBankCode(i).MaxLength = mstrBankFormat(i).Length
        If strParts(0).Trim.ToUpper = "IBAN" Then mintBankCodeIBAN = i
        mParent.pnlBankCode(i).Visible = True
      Else
        mParent.pnlBankCode(i).Visible = False
      End If
    Next
  End Sub

  ''' <summary>
  ''' A bank code is valid when empty or when it fits its format character by character.
  ''' </summary>
  Friend Function ValidBankCode(ByVal Index As Integer) As Boolean
    Dim strCode As String = mParent.tjtxtBankCode(Index).Text.Trim
    Dim strFormat As String = mstrBankFormat(Index)
    If strCode.Length = 0 OrElse strFormat.Length = 0 Then Return True
    If strCode.Length > strFormat.Length Then Return False
    For i As Integer = 0 To strCode.Length - 1
      Select Case Char.ToLower(strFormat.Chars(i))
        Case "n"c : If Not Char.IsDigit(strCode.Chars(i)) Then Return False
        Case "a"c : If Not Char.IsLetter(strCode.Chars(i)) Then Return False
      End Select
    Next
    Return True
  End Function

#End Region

#Region "Save"

  ''' <summary>
  ''' Sends the packed MASAS record RecNo of the account being saved; an empty Value removes it.
  ''' </summary>
  Public Function UpdateMasas(ByVal RecNo As Integer, ByVal Value As String) As Boolean
    Return mMasas.UpdateChanges(Me, mdsData.Tables("Masas"), DBKey, RecNo, Value)
  End Function

  ''' <summary>
  ''' Adds a QUAVAREX.LOG_ACCOUNTS row to the Log table of the save, copy or delete under way.
  ''' </summary>
  Public Sub AddToLog(ByVal LogType As clsLogACCOUNTS.LogTypes, Optional ByVal DataField As String = "", Optional ByVal DataType As String = "", Optional ByVal ValueFrom As Object = Nothing, Optional ByVal ValueTo As Object = Nothing)
    mLog.AddToLog(mdsData.Tables("Log"), LogType, LogFile, mstrAccountNo, mdatUpdated, DataField, ValueFrom, ValueTo)
  End Sub

  ''' <summary>
  ''' Saves the screen's changes (or the new account) in one transaction and returns Nothing, or
  ''' the exception when nothing was saved. A new account on an automatically numbered ledger gets
  ''' the next T.95 number here.
  ''' </summary>
  Friend Function SaveData() As Exception
    Dim strNumber As String
    Dim strMessage As String = ""
    Return WriteData(mLog, Sub()
      If mblnNewAccount AndAlso mblnAutoNumbering Then
        mParamsDataAdapter.SelectCommand = mParams.SelectCmd(mConnection, mTransaction, mstrLedgerNo)
        mParamsDataAdapter.UpdateCommand = mParams.UpdateCmd(mConnection, mTransaction, mstrLedgerNo)
        mParamsDataAdapter.Fill(mdsData, "Params")
        strNumber = mParams.GetAccountNumber(mdsData.Tables("Params"), mstrLedgerNo, mstrCheckDigit, mintIncrement)
        If mstrCheckDigit <> "0" Then strNumber = mParams.CalculateCheckDigit(mstrLedgerNo, mstrCheckDigit, strNumber)
        mstrAccountNo = mstrLedgerNo & strNumber
      End If

      If IsNominal Then
        mNominal.ResetCols(Me)
        mMasterDataAdapter.SelectCommand = mNominal.SelectCmd(mConnection, mTransaction, mstrAccountNo)
        mMasterDataAdapter.InsertCommand = mNominal.InsertCmd(mConnection, mTransaction)
        mMasterDataAdapter.UpdateCommand = mNominal.UpdateCmd(mConnection, mTransaction)
        mMasterDataAdapter.Fill(mdsData, "Master")
        If mblnNewAccount Then
          mNominal.InsertAccount(Me, mdsData.Tables("Master"), DBKey, mParent.AnalysisRule)
        Else
          mNominal.UpdateChanges(Me, mdsData.Tables("Master"), DBKey)
        End If
      Else
        mMaster.ResetCols(Me)
        mMasterDataAdapter.SelectCommand = mMaster.SelectCmd(mConnection, mTransaction, mstrAccountNo)
        mMasterDataAdapter.InsertCommand = mMaster.InsertCmd(mConnection, mTransaction)
        mMasterDataAdapter.UpdateCommand = mMaster.UpdateCmd(mConnection, mTransaction)
        mMasterDataAdapter.Fill(mdsData, "Master")
        mMasasDataAdapter.SelectCommand = mMasas.SelectCmd(mConnection, mTransaction, mstrAccountNo)
        mMasasDataAdapter.InsertCommand = mMasas.InsertCmd(mConnection, mTransaction)
        mMasasDataAdapter.UpdateCommand = mMasas.UpdateCmd(mConnection, mTransaction)
        mMasasDataAdapter.DeleteCommand = mMasas.DeleteCmd(mConnection, mTransaction)
        mMasasDataAdapter.Fill(mdsData, "Masas")
        If mblnNewAccount Then
          mMaster.InsertAccount(Me, mdsData.Tables("Master"), DBKey)
        Else
          mMaster.UpdateChanges(Me, mdsData.Tables("Master"), DBKey)
        End If
      End If

      If mblnNewAccount And mblnAutoNumbering Then mParamsDataAdapter.Update(mdsData.Tables("Params"))
      mMasterDataAdapter.Update(mdsData.Tables("Master"))
      If Not IsNominal Then mMasasDataAdapter.Update(mdsData.Tables("Masas"))

      ' A nominal account in a foreign currency keeps its twin currency record (key suffix 98).
      If IsNominal AndAlso mParent.IsCurrency Then
        mNominal.UpdateCurrencyAccount(strMessage, mConnection, mTransaction, DBKey)
        If strMessage.Length > 0 Then Throw New Exception(strMessage)
      End If
    End Sub)
  End Function

  ''' <summary>
  ''' Copies the saved account with its MASAS records to Account (the accruals account of a new
  ''' account) and logs the addition.
  ''' </summary>
  Friend Function CopyData(ByVal Account As String) As Exception
    Dim strMessage As String = ""
    Return WriteData(mLog, Sub()
      Account = Account.Replace(".", "").Trim
      mMaster.CopyData(strMessage, mConnection, mTransaction, DBKey, mstrCompany & Account)
      If strMessage.Length > 0 Then Throw New Exception(strMessage)
      mLog.AddToLog(mdsData.Tables("Log"), clsLogACCOUNTS.LogTypes.AddNew, LogFile, Account, mdatUpdated)
    End Sub)
  End Function

  ''' <summary>
  ''' Deletes the loaded account (with its MASAS records, or its currency twin for a nominal
  ''' account) in one transaction and logs it; returns Nothing or the exception.
  ''' </summary>
  Friend Function DeleteData() As Exception
    Dim strMessage As String = ""
    DeleteData = WriteData(mLog, Sub()
      If IsNominal Then
        mNominal.ResetCols(Nothing)
        mMasterDataAdapter.SelectCommand = mNominal.SelectCmd(mConnection, mTransaction, mstrAccountNo)
        mMasterDataAdapter.DeleteCommand = mNominal.DeleteCmd(mConnection, mTransaction)
        mMasterDataAdapter.Fill(mdsData, "Master")
        mNominal.DeleteData(Me, mdsData.Tables("Master"), DBKey)
        mMasterDataAdapter.Update(mdsData.Tables("Master"))
        mNominal.DeleteCurrencyAccount(strMessage, mConnection, mTransaction, DBKey)
        If strMessage.Length > 0 Then Throw New Exception(strMessage)
      Else
        mMaster.ResetCols(Nothing)
        mMasterDataAdapter.SelectCommand = mMaster.SelectCmd(mConnection, mTransaction, mstrAccountNo)
        mMasterDataAdapter.DeleteCommand = mMaster.DeleteCmd(mConnection, mTransaction)
        mMasterDataAdapter.Fill(mdsData, "Master")
        mMasasDataAdapter.SelectCommand = mMasas.SelectCmd(mConnection, mTransaction, mstrAccountNo)
        mMasasDataAdapter.DeleteCommand = mMasas.DeleteCmd(mConnection, mTransaction)
        mMasasDataAdapter.Fill(mdsData, "Masas")
        If mMaster.DeleteData(Me, mdsData.Tables("Master"), DBKey) Then
          mMasas.DeleteData(mdsData.Tables("Masas"), DBKey)
        End If
        mMasterDataAdapter.Update(mdsData.Tables("Master"))
        mMasasDataAdapter.Update(mdsData.Tables("Masas"))
      End If
    End Sub)
    If DeleteData Is Nothing Then
      mstrAccountNo = ""
      mdvAccount = Nothing
    End If
    Return DeleteData
  End Function

#End Region

End Class
