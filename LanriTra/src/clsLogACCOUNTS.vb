''' <summary>
''' Holds the user and session context set by Initialise, along with the audit table's column list
''' and its matching parameter list. Initialise must run before SelectCmd or InsertCmd, because both
''' build their SQL from mstrColList and mstrValues.
''' </summary>
Public Class clsLogACCOUNTS

    ''' <summary>
    ''' AddToLog stores the numeric value in UPDATE_TYPE: AddNew is 0, Amendment is 1 and Deleted is
    ''' 9.
    ''' </summary>
    Public Enum LogTypes
        AddNew
        Amendment
        Deleted = 9
    End Enum

    ''' <summary>
    ''' AddToLog stores the numeric value, 0 to 3, in DATA_FILE.
    ''' </summary>
    Public Enum LogFiles
        Company
        Nominal
        Creditor
        Debtor
    End Enum

    ''' <summary>
    ''' AddToLog copies these context values into every row it adds.
    ''' </summary>
    Private mstrCompanyNo As String = ""
    Private mstrSession As String = ""
    Private mstrMenuNo As String = ""
    Private mstrUserId As String = ""
    Private mstrRealName As String = ""

    ''' <summary>
    ''' Both lists are kept in the same column order. Each value entry is a tilde-delimited token
    ''' holding a parameter name, a type code, a size and the column name.
    ''' </summary>
    Private mstrColList As String = ""
    Private mstrValues As String = ""

    ''' <summary>
    ''' MenuNo defaults to "000". Calling Initialise again replaces the context and rebuilds both
    ''' lists, so columns are never duplicated.
    ''' </summary>
    Public Sub Initialise(ByVal CompanyNo As String, ByVal Session As String, ByVal UserId As String,
                          ByVal RealName As String, Optional ByVal MenuNo As String = "000")

        mstrCompanyNo = CompanyNo
        mstrSession = Session
        mstrMenuNo = MenuNo
        mstrUserId = UserId
        mstrRealName = RealName

        'Column List
        mstrColList = "COMPANY"
        ' This first entry assigns rather than appends, which is what resets both lists on each
        ' call.
        mstrValues = "~CompanyNo," & modDatabase.GetOLEDBVarChar & ",3,COMPANY~"

        mstrColList &= ",DATA_KEY"
        mstrValues &= ",~DataKey," & modDatabase.GetOLEDBVarChar & ",7,DATA_KEY~"

        mstrColList &= ",DATA_FILE"
        mstrValues &= ",~DataFile," & OleDb.OleDbType.Numeric & ",1,DATA_FILE~"

        mstrColList &= ",UPDATE_TYPE"
        mstrValues &= ",~UpdateType," & OleDb.OleDbType.Numeric & ",1,UPDATE_TYPE~"

        mstrColList &= ",UPDATE_SESSION"
        mstrValues &= ",~UpdateSession," & modDatabase.GetOLEDBVarChar & ",6,UPDATE_SESSION~"

        mstrColList &= ",UPDATE_MENU"
        mstrValues &= ",~UpdateMenu," & modDatabase.GetOLEDBVarChar & ",3,UPDATE_MENU~"

        mstrColList &= ",UPDATED_BY_ID"
        mstrValues &= ",~UpdateById," & modDatabase.GetOLEDBVarChar & ",3,UPDATED_BY_ID~"

        mstrColList &= ",UPDATED_BY_NAME"
        mstrValues &= ",~UpdatedByName," & modDatabase.GetOLEDBVarChar & ",24,UPDATED_BY_NAME~"

        mstrColList &= ",UPDATED_AT"
        mstrValues &= ",~UpdatedAt," & OleDb.OleDbType.Date & ",8,UPDATED_AT~"

        mstrColList &= ",UPDATED_TJ"
        mstrValues &= ",~UpdatedTJ," & OleDb.OleDbType.Numeric & ",1,UPDATED_TJ~"

        'Amendment
        mstrColList &= ",DATA_FIELD"
        ' AddToLog leaves DATA_FIELD, FROM_DATA and TO_DATA as DBNull unless a field name is
        ' given.
        mstrValues &= ",~DataField," & modDatabase.GetOLEDBVarChar & ",24,DATA_FIELD~"

        mstrColList &= ",FROM_DATA"
        mstrValues &= ",~FromData," & modDatabase.GetOLEDBVarChar & ",174,FROM_DATA~"

        mstrColList &= ",TO_DATA"
        mstrValues &= ",~ToData," & modDatabase.GetOLEDBVarChar & ",174,TO_DATA~"

    End Sub

    ''' <summary>
    ''' The 1=2 condition matches no row, so the command returns only the layout of LOG_ACCOUNTS in
    ''' mstrColList order.
    ''' </summary>
    Public Function SelectCmd(ByVal connection As OleDb.OleDbConnection,
                     ByVal transaction As OleDb.OleDbTransaction) As OleDb.OleDbCommand
        Dim strSQL As String

        strSQL = "Select " & mstrColList & " FROM QUAVAREX.LOG_ACCOUNTS" &
        " Where 1=2"
        SelectCmd = New OleDb.OleDbCommand(modDatabase.SQLSpecificDB(strSQL), connection, transaction)

        ' Parameters are generated from the command's SQL text once the command has been created.
        modDatabase.GenerateParamsOleDbSQLCommand(SelectCmd)

    End Function

    ''' <summary>
    ''' The column list and the value tokens come from the same Initialise call, so each value token
    ''' lines up with its column by position.
    ''' </summary>
    Public Function InsertCmd(ByVal connection As OleDb.OleDbConnection,
                     ByVal transaction As OleDb.OleDbTransaction) As OleDb.OleDbCommand

        Dim strSQL As String

        strSQL = "Insert Into QUAVAREX.LOG_ACCOUNTS (" & mstrColList & ")" &
                   " Values (" & mstrValues & ")"

        InsertCmd = New OleDb.OleDbCommand(modDatabase.SQLSpecificDB(strSQL), connection, transaction)
        modDatabase.GenerateParamsOleDbSQLCommand(InsertCmd)
    End Function

    ''' <summary>
    ''' dt must have the 13 columns of mstrColList in the same order, because the row array is
    ''' filled by position. dt is only appended to, and a Nothing DataKey throws at the Replace
    ''' call.
    ''' </summary>
    Public Sub AddToLog(ByRef dt As DataTable,
                        ByVal LogType As LogTypes, ByVal DataFile As LogFiles, ByVal DataKey As String,
                        ByVal UpdatedAt As Date, Optional ByVal DataField As String = "",
                        Optional ByVal ValueFrom As Object = Nothing, Optional ByVal ValueTo As Object = Nothing)

        If UpdatedAt = Date.MinValue Then
            UpdatedAt = ServerDateTime() 'ADDED JIRA-UTIL-29 25/07/2023
        End If

        ' Dots are removed and the result is trimmed, so " 12.345 " becomes "12345".
        DataKey = DataKey.Replace(".", "").Trim

        ' Dim dr(12) gives 13 slots, indexes 0 to 12, one per column in mstrColList.
        Dim dr(12) As Object
        dr(0) = mstrCompanyNo
        dr(1) = DataKey
        dr(2) = DataFile
        dr(3) = LogType
        ' The session keeps its last six characters and the menu its first three, matching the
        ' sizes 6 and 3 in the value tokens. For example, session "12345678" is stored as
        ' "345678".
        dr(4) = Right(mstrSession, 6)
        dr(5) = Left(mstrMenuNo, 3)
        dr(6) = mstrUserId
        dr(7) = mstrRealName
        dr(8) = UpdatedAt
        dr(9) = gApp.FMADevMode
        dr(10) = DBNull.Value
        dr(11) = DBNull.Value
        dr(12) = DBNull.Value

        ' With an empty DataField, FROM_DATA and TO_DATA stay DBNull whatever values are passed.
        If DataField.Length > 0 Then
            dr(10) = DataField

            ' The old value is kept only for Amendment or Deleted, and the new value only for
            ' Amendment or AddNew. A delete row therefore never has a TO_DATA value, and an add
            ' row never has a FROM_DATA value. Values that convert to an empty string also stay
            ' DBNull.
            If (LogType = LogTypes.Amendment Or LogType = LogTypes.Deleted) Then
                If Not ValueFrom Is Nothing Then
                    If Len(CNullStr(ValueFrom)) > 0 Then dr(11) = CType(ValueFrom, String)
                End If
            End If

            If (LogType = LogTypes.Amendment Or LogType = LogTypes.AddNew) Then
                If Not ValueTo Is Nothing Then
                    If Len(CNullStr(ValueTo)) > 0 Then dr(12) = CType(ValueTo, String)
                End If
            End If
        End If

        ' Adding the row to dt writes nothing to the database at this point.
        dt.Rows.Add(dr)

    End Sub

    ''' <summary>
    ''' Turns a LOG_ACCOUNTS field name into a translation key and passes that key to LGS with the
    ''' raw field name as the second argument. An unmatched name with no caller Key is returned
    ''' unchanged. An unmatched name with a caller Key still goes through LGS with that Key.
    ''' </summary>
    Public Function GetDataField(ByVal DataFile As LogFiles, ByVal DataField As String,
                                 Optional ByVal Key As String = "") As String

        Select Case DataField

            Case "AC_REFERENCE"
                Key = "litReference"

            Case "ACCOUNT_NAME"
                ' For example, ACCOUNT_NAME maps to litFMACompanyName for Company rows and to
                ' litAccountName for the other three files.
                If DataFile = LogFiles.Company Then
                    Key = "litFMACompanyName"
                Else
                    Key = "litAccountName"
                End If

            Case "ACCRUAL_ACCOUNT"
                Key = "litAccruals"

            Case "ADMIN_CODE"
                Key = "litAdminCode"

            Case "ALT_ACCOUNT"
                Key = "litAlternativeAccount"

            Case "ANALYSIS_RULE"
                Key = "litAnalysisRuleException"

            Case "ANALYSIS_TYPE"
                Key = "litAnalysisCodes"

            Case "BANK_CODE"
                Key = "litBankDetails"

            Case "BANK_COUNTRY"
                Key = "litBankCountry"

            Case "BUDGET_CODE"
                Key = "litBudgetReportCode"

            Case "CONTACT_NAME"
                Key = "litContact"

            Case "COUNTRY"
                Key = "litCountry"

            Case "CREDIT_LIMIT"
                Key = "litCreditLimit"

            Case "CURRENCY_CODE"
                Key = "litCurrency"

            Case "EMAIL"
                Key = "litEmail"

            Case "FAX"
                Key = "litFax"

            Case "FORM_1099_REQD"
                Key = "litCertificate"

            Case "IDENT"
                Key = "litCertificateReference"

            Case "INVOICE_CONTRA"
                Key = "litInvoiceContra"

            Case "LANGUAGE"
                Key = "litLanguage"

            Case "NAME_ADDRESS"
                Key = "litAddress"

            Case "PAY_TO_ACCOUNT"
                ' PAY_TO_ACCOUNT, POSTINGS_LCP_LY and RELATED_ACCOUNT take one key for Creditor
                ' and a different key for Nominal, Debtor and Company.
                If DataFile = LogFiles.Creditor Then 'AUTOPAY only for creditor
                    Key = "litPayeeAccount"
                Else
                    Key = "litMasterAccount"
                End If

            Case "PAYMENT_TERMS"
                Key = "litPaymentTerms"

            Case "POSTCODE"
                Key = "litPostcode"

            Case "POSTINGS_LCP_LY"
                If DataFile = LogFiles.Creditor Then 'AUTOPAY only for creditor
                    Key = "litAuto"
                Else
                    Key = "litCreditType"
                End If

            Case "RELATED_ACCOUNT" 'REPLACED DEBTOR ONLY 28/06/2018 BY DEBTOR OR RELATED ACCOUNT
                If DataFile = LogFiles.Creditor Then
                    Key = "litDebtor"
                Else
                    Key = "litRelatedAccount"
                End If

            Case "REPORTING_CODE"
                Key = "litReportingCode"

            Case "REPORTING_LINE"
                Key = "litReportingLine"

            Case "REVAL_KEY"
                Key = "litRevaluation"

            Case "SELECTOR_A"
                Key = "litSelectorA"

            Case "SELECTOR_B"
                Key = "litSelectorB"

            Case "STATUS"
                Key = "litStatus"

            Case "TAX_LINE"
                Key = "litTaxLineNumber"

            Case "TAX_TYPE"
                Key = "litVATType"

            Case "TELEPHONE"
                Key = "litTelephone"

            Case "VAT_COUNTRY"
                Key = "litVATCountry"

            Case "VAT_REG_NO"
                Key = "litVATRegNo"

            Case "YE_EXCEPT"
                Key = "litYearEndException"

            'ADDED 09/01/2023 JIRA-FMA-460
            Case "COST_CENTRE"
                Key = "litCostCentre"
            Case "PROJECT"
                Key = "litProject"
            Case "A_CODE"
                Key = "litACode"
            Case "FIXED_ASSET"
                Key = "litFixedAsset"

        End Select

        ' Key is non-empty here whenever a case above matched or the caller passed one in.
        If Key.Length > 0 Then
            GetDataField = LGS(Key, DataField)
        Else
            GetDataField = DataField
        End If
    End Function

    ''' <summary>
    ''' Formats a stored FROM_DATA or TO_DATA value for display by field name. Fields without a case
    ''' come back unchanged.
    ''' </summary>
    Public Function GetValue(ByVal DataField As String, ByVal Value As String) As String
        Select Case DataField

            Case "STATUS" 'STATUS field is displayed as text
                ' Only the first character is tested, so "2X" shows as the Closed text. Any other
                ' leading character returns Value as given.
                Select Case Mid(Value, 1, 1)
                    Case "1"
                        GetValue = LGS("litFMAStatusNormal", "Normal")
                    Case "2"
                        GetValue = LGS("litFMAStatusClosed", "Closed")
                    Case "3"
                        GetValue = LGS("litFMAStatusInactive", "Inactive")
                    Case Else
                        GetValue = Value
                End Select

            Case "NAME_ADDRESS" 'ONLY ONE ADDRESS LINE FOR ACCOUNT
                If Value.Length > 0 Then
                    ' Every "::" is removed, so "1 High St::Town" becomes "1 High StTown".
                    Value = Value.Replace("::", "")
                End If
                GetValue = Value

            Case "ALT_ACCOUNT", "RELATED_ACCOUNT", "ACCRUAL_ACCOUNT", "PAY_TO_ACCOUNT" 'decode account number
                ' Only values exactly seven characters long go to DecodeAccountNumber. Shorter or
                ' longer values come back as stored.
                If Value.Length = 7 Then
                    Value = DecodeAccountNumber(Value)
                End If
                GetValue = Value
            Case Else
                GetValue = Value

        End Select

    End Function

End Class
