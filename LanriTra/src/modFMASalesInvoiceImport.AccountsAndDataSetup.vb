Imports System.Data.OleDb
Imports C1.Win.C1Input
Imports System.Data.SqlClient
Imports LanriTra.modDatabase

Partial Module modFMASalesInvoiceImport

#Region "Public function and subs"

    ' If refresh data is set True then that signifies that the method is being called
    ' after a change of company and therefore the dataview in question is refreshed to
    ' contain data only relevant to the new company
    Public Function GetCustomerAccountInfo(ByVal AccountId As String, ByVal FMACompany As String, Optional ByRef CurrencyCode As String = "", Optional ByRef CountryCode As String = "", Optional ByRef VATRegNo As String = "", _
    Optional ByRef VATType As String = "", Optional ByRef InvoiceVATStyle As String = "", Optional ByRef AccountStat As modFMA.AccountStatus = Nothing, Optional ByVal RefreshData As Boolean = False) As Boolean

        ' The customer view is kept in mdvCustomerData and is only reloaded when it is Nothing or
        ' RefreshData is True. Until then FMACompany is not read by this step, and the cached rows
        ' belong to whichever company was passed at the last load.
        If mdvCustomerData Is Nothing Or RefreshData Then
            ' One query loads every debtor of the company. Later calls then only change the
            ' in-memory filter. VAT_REG_NO is the VAT country and number joined into one string.
            ' The company value has its single quotes doubled so that it stays inside the literal.
            mdvCustomerData = modDatabase.GetView(modDatabase.SQLSpecificDB("SELECT ACCOUNT_NUMBER,CURRENCY_SYMBOL, CURRENCY_CODE, COUNTRY_CODE, (VAT_COUNTRY || VAT_NUMBER) AS VAT_REG_NO, TAX_TYPE, ACCOUNT_STATUS " & _
            "FROM FMAVIEW.DEBTOR_MASTER_DATA2 " & _
            "WHERE COMPANY_NUMBER  = '" & Replace(FMACompany, "'", "''") & "'"), False)
        End If

        With mdvCustomerData
            ' The filter is replaced on every call, so the view exposes only the requested
            ' account. Quotes are doubled so that an account id containing an apostrophe still
            ' gives a valid filter expression.
            .RowFilter = "ACCOUNT_NUMBER = '" & Replace(AccountId, "'", "''") & "'"
            ' An unknown account returns False at once, and none of the ByRef outputs are touched.
            ' Callers must not rely on them after a False result.
            If .Count = 0 Then
                Return False
            Else
                ' Only the first matching row is read. If the view holds duplicate account
                ' numbers, the later rows are ignored.
                AccountStat = CNullInt(.Item(0)("ACCOUNT_STATUS"))
                CountryCode = CNullStr(.Item(0)("COUNTRY_CODE"))
                ' The trimmed registration number drives the VAT style below. The style is
                ' Domestic when the customer shares the company's VAT country or the country is a
                ' single space. It is PriceButNoVAT for an EC customer whose number is longer than
                ' two characters and starts with another prefix: with company country GB and
                ' customer FR, "FR123" gives PriceButNoVAT, while a blank number gives Domestic.
                ' Any other case gives NoVAT.
                VATRegNo = CNullStr(.Item(0)("VAT_REG_NO")).Trim
                ' Defect 1884 (staff a/c can have no Tax type as is in sales and purchase ledgers in FMA)
                If CountryCode.Equals(modAppPublic.GetFMACompanyVATCountryCode(FMACompany)) Or CountryCode.Equals(" ") Then
                    ' Countries are the same
                    InvoiceVATStyle = VATStyles.dtInland
                ElseIf modAppPublic.IsCountryInEC(CountryCode, FMACompany) And modAppPublic.IsCountryInEC(modAppPublic.GetFMACompanyVATCountryCode(FMACompany), FMACompany) Then
                    'Customer is in EC
                    If VATRegNo.Length > 2 AndAlso Left(VATRegNo, 2) <> modAppPublic.GetFMACompanyVATCountryCode(FMACompany) Then
                        ' Customer VAT Reg No is not blank and is in EC: allowed Price but No VAT
                        InvoiceVATStyle = VATStyles.dtIntraECServices
                    Else
                        ' Cutomer has not got a VAT registration number: VAT + Price   
                        InvoiceVATStyle = VATStyles.dtInland
                    End If
                Else
                    'Outside EC: no VAT
                    InvoiceVATStyle = VATStyles.dtNonEC
                End If
                ' The tax type must be worked out after InvoiceVATStyle, because its validity is
                ' judged against that style.
                VATType = CNullStr(.Item(0)("TAX_TYPE"))
                ' The account's own tax type is kept only if it is non-empty, is not "00" and is
                ' accepted by ValidTaxType for the chosen style. Otherwise the company's default
                ' code for the style replaces it. For example, a staff account with no tax type
                ' receives the default.
                If (Not (VATType.Length > 0 And VATType <> "00" And modAppPublic.ValidTaxType(InvoiceVATStyle, VATType, FMACompany))) Then
                    VATType = modAppPublic.GetDefaultVATCodes(InvoiceVATStyle, FMACompany)
                End If
                ' The currency follows three cases. A blank CURRENCY_CODE means the company's home
                ' currency from T90_VIEW. "99" gives an empty string, which
                ' CurrencyAllowedWithAccount treats as any currency allowed. Any other code
                ' returns the account's CURRENCY_SYMBOL, not the code itself.
                If CNullStr(.Item(0)("CURRENCY_CODE")).Length = 0 Then
                    CurrencyCode = GetField("SELECT T90_HOME_CURRENCY FROM FMAVIEW.T90_VIEW WHERE T90_CO = '" & Replace(FMACompany, "'", "''") & "'", False)
                ElseIf CNullStr(.Item(0)("CURRENCY_CODE")).Equals("99") Then
                    CurrencyCode = ""
                Else
                    CurrencyCode = CNullStr(.Item(0)("CURRENCY_SYMBOL"))
                End If
            End If
        End With

        ' True means the account was found and every ByRef output has been filled from its row.
        Return True

    End Function

    ''' <summary>
    ''' Confirms that a nominal account exists for the company and returns its status through
    ''' AccountStat. When no row matches, the result is False and AccountStat keeps the caller's
    ''' value.
    ''' </summary>
    Public Function GetIncomeAccount(ByVal AccountId As String, ByVal FMACompany As String, Optional ByRef AccountStat As modFMA.AccountStatus = Nothing) As Boolean

        Dim dv As DataView

        ' The company and account are passed as parameters rather than spliced into the SQL. The
        ' command is disposed once the view has been built.
        Using oSelectCmd As New SqlCommand("SELECT ACCOUNT_NUMBER, ACCOUNT_STATUS
                      From FMAVIEW.NOMINAL_ACCOUNT_MASTER_VIEW Where COMPANY_NUMBER = @Company And ACCOUNT_NUMBER = @AccountId")
            oSelectCmd.Parameters.AddWithValue("@Company", FMACompany)
            oSelectCmd.Parameters.AddWithValue("@AccountId", AccountId)
            dv = modDatabase.GetView(oSelectCmd, Nothing, False)
        End Using
        ' Only existence and status are checked here. Any use of the status is left to the caller.
        If dv.Count > 0 Then
            AccountStat = CNullInt(dv.Item(0)("ACCOUNT_STATUS"))
            Return True
        End If
        Return False

    End Function

    ' Function to check whether Currency symbol entered is allowed with Account code entered
    Public Function CurrencyAllowedWithAccount(ByRef CurrencySymbol As String, ByRef dvAccountDetails As DataView, ByRef FMACompany As String) As Boolean

        ' Reads row 0 of dvAccountDetails, so the caller must pass a view already filtered to one
        ' account with at least one row. An empty view makes Item(0) throw. The rule matches
        ' GetCustomerAccountInfo: a blank code compares against the home currency, "99" allows
        ' anything, and any other code requires an exact, case-sensitive match with
        ' CURRENCY_SYMBOL.
        If CNullStr(dvAccountDetails.Item(0)("CURRENCY_CODE")).Length = 0 Then
            Return CurrencySymbol.Equals(CNullStr(GetField("SELECT T90_HOME_CURRENCY FROM FMAVIEW.T90_VIEW WHERE T90_CO = '" & Replace(FMACompany, "'", "''") & "'", False)))
        ElseIf (dvAccountDetails.Item(0)("CURRENCY_CODE").ToString.Equals("99")) Then
            Return True
        Else
            Return CurrencySymbol.Equals(dvAccountDetails.Item(0)("CURRENCY_SYMBOL").ToString)
        End If
    End Function

#End Region

#Region "Private functions and subs"

    ''' <summary>
    ''' Runs three checks in order and stops at the first failure: the code is present, it has the
    ''' right format, and it exists in dvContraAccounts. Each failure calls RejectInvoiceImport
    ''' exactly once and returns False. Leaving InvoiceRVLId at -1 marks an ordinary line with
    ''' specific status codes. Any other value marks a deferred revenue line, and every failure is
    ''' then reported as DeferredRevenueAccountNotValid.
    ''' </summary>
    Private Function IsValidAccountCode(ByRef FMACompany As String, ByRef dvContraAccounts As DataView, ByRef AccountCode As String, ByRef InvoiceIndex As Integer, ByRef InvoiceLineId As Integer, ByRef InvoicePostingsId As Integer, Optional ByRef InvoiceRVHId As Integer = -1, Optional ByRef InvoiceRVLId As Integer = -1) As Boolean

        ' A Nothing or whitespace-only code is rejected before any format test, so the later
        ' string calls never see Nothing.
        If AccountCode Is Nothing OrElse AccountCode.Trim = String.Empty Then
            If InvoiceRVLId = -1 Then
                RejectInvoiceImport(InvoiceIndex, FMASalesInvoiceImportStatusCode.AccountCodeNotSpecified, FMACompany, InvoiceLineId, InvoicePostingsId, -1, -1)
            Else
                RejectInvoiceImport(InvoiceIndex, FMASalesInvoiceImportStatusCode.DeferredRevenueAccountNotValid, FMACompany, InvoiceLineId, InvoicePostingsId, InvoiceRVHId, InvoiceRVLId)
            End If
            Return False
        ElseIf Not IsNumber(AccountCode) OrElse Not AccountCode.StartsWith("0") OrElse AccountCode.Replace("0", String.Empty) = String.Empty Then
            If InvoiceRVLId = -1 Then
                RejectInvoiceImport(InvoiceIndex, FMASalesInvoiceImportStatusCode.AccountCodeInvalidFormat, FMACompany, InvoiceLineId, InvoicePostingsId, -1, -1)
            Else
                RejectInvoiceImport(InvoiceIndex, FMASalesInvoiceImportStatusCode.DeferredRevenueAccountNotValid, FMACompany, InvoiceLineId, InvoicePostingsId, InvoiceRVHId, InvoiceRVLId)
            End If
            Return False
        ElseIf dvContraAccounts.Find(AccountCode) = -1 Then
            If InvoiceRVLId = -1 Then
                RejectInvoiceImport(InvoiceIndex, FMASalesInvoiceImportStatusCode.AccountCodeDoesNotExist, FMACompany, InvoiceLineId, InvoicePostingsId, InvoiceRVHId, InvoiceRVLId)
            Else
                RejectInvoiceImport(InvoiceIndex, FMASalesInvoiceImportStatusCode.DeferredRevenueAccountNotValid, FMACompany, InvoiceLineId, InvoicePostingsId, InvoiceRVHId, InvoiceRVLId)
            End If
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Returns the company that a given table is shared with, or an empty string if no row is
    ''' found. The two branches read the same setting from different views, chosen by database type.
    ''' </summary>
    Private Function GetTableSharedCo(ByVal Company As String, ByVal Table As String) As String

        Dim strSQL As String = ""
        Dim dv As DataView

        If DBIsSQLServer() Then
            ' On SQL Server the T1 parameter rows are searched, with the table code at characters
            ' 9–10 of PAR_DBKEY. The shared company is taken from the first three characters of
            ' PAR_DATA.
            strSQL = "SELECT Substring(PAR_DATA, 1, 3) AS SHARED_CO FROM FMAVIEW.PAR_TABLES WHERE PAR_CO = '" & Replace(Company, "'", "''") & "' AND PAR_TABLE = 'T1' AND SubString(PAR_DBKEY, 9, 2) = '" & Replace(Table, "'", "''") & "'"
        Else
            ' Here the table code becomes part of the view and column names, so Table must be a
            ' plain table code, not a value meant for quoting.
            strSQL = "SELECT T1_T" & Table & "_SHARE_CO AS SHARED_CO FROM FMAVIEW.T1_T" & Table & "_VIEW WHERE T1_T" & Table & "_CO = '" & Replace(Company, "'", "''") & "'"
        End If
        dv = GetView(strSQL, False)
        If dv.Count > 0 Then
            Return CStr(dv.Item(0).Item("SHARED_CO"))
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Splits a deferred amount into equal instalments, with the last one absorbing rounding so
    ''' that the parts always add back to TotalAmount. For example, 100.00 over 3 periods gives a
    ''' normal amount of 33.33 and a final amount of 100.00 − 66.66 = 33.34. 10.01 over 2 gives
    ''' 5.005, which rounds away from zero to 5.01, leaving a final amount of 5.00.
    ''' </summary>
    Private Sub SetReuseNormalAndFinalAmounts(ByVal TotalAmount As Decimal, ByVal NumberOfPeriods As Integer, ByRef NormalDeduction As Decimal, ByRef FinalDeduction As Decimal, Optional ByVal DecPlaces As Integer = 2)

        If NumberOfPeriods < 2 Then
            ' Fewer than two periods raises an error, because a single period would leave no room
            ' for separate normal and final amounts.
            Err.Raise(vbObjectError, , "Number of periods cannot be less than 2 when calculating Normal and Final amounts for Deferred Revenue")
        End If

        NormalDeduction = Math.Round(TotalAmount / NumberOfPeriods, DecPlaces, MidpointRounding.AwayFromZero)
        FinalDeduction = TotalAmount - (NormalDeduction * (NumberOfPeriods - 1))

    End Sub

    ''' <summary>
    ''' Builds an empty header table with the INVOICES schema and an adapter whose insert returns
    ''' the new INVOICE_ID. The WHERE 1=2 clause returns no rows, so Fill yields the columns only.
    ''' </summary>
    Private Sub InitialiseHeaderData()

        Dim strSQL As String
        Dim StrParamType As String = "129"

        strSQL = "SELECT INVOICE_ID, COMPANY, VOUCHER_GROUP, VOUCHER_NUMBER, VOUCHER_DATE, BOOK_DATE, ACCOUNT, ACCOUNT_NAME, ACCOUNT_ADDRESS, FAO, ADDITIONAL_HEADING, CUSTOMER_REFERENCE, VAT_REG_NO, VAT_CODE AS VAT_CODE, VAT_RATE AS VAT_RATE, INVOICE_VAT_STYLE, CURRENCY_CODE, CURRENCY_CONV_RATE, OUR_REFERENCE, OUR_CONTACT, OUR_CONTACT_TEL, DESPATCH_DATE, PAYMENT_TERMS, PAYMENT_DUE_DATE, INVOICE_LANGUAGE, INVOICE_STATUS, USE_GROSS_AMOUNTS, UPDATED_BY, UPDATED_AT FROM FMA_INV.INVOICES WHERE 1=2"
        ' A new connection object is assigned to mCnn here. The header commands are bound to it.
        mCnn = New OleDbConnection(ConnectionString)
        mSQLSelectCmdHeader = New OleDbCommand(strSQL, mCnn)
        GenerateParamsOleDbSQLCommand(mSQLSelectCmdHeader)

        ' The type code used for free-text columns such as names, addresses and references
        ' switches when the database is SQL Server. Fixed-code columns keep 129.
        If DBIsSQLServer() Then StrParamType = "200"

        ' The first field of each ~...~ token is the parameter name that is looked up later, such
        ' as InvoiceId and VATRate. UPDATED_AT takes the database's current time rather than a
        ' client value.
        strSQL = "INSERT INTO FMA_INV.INVOICES " & _
                 "(COMPANY, VOUCHER_GROUP, VOUCHER_NUMBER, VOUCHER_DATE, BOOK_DATE, " & _
                 "ACCOUNT, ACCOUNT_NAME, ACCOUNT_ADDRESS, FAO, " & _
                 "ADDITIONAL_HEADING, CUSTOMER_REFERENCE, VAT_REG_NO, VAT_CODE, VAT_RATE, INVOICE_VAT_STYLE, " & _
                 "CURRENCY_CODE, CURRENCY_CONV_RATE, OUR_REFERENCE, OUR_CONTACT, OUR_CONTACT_TEL, DESPATCH_DATE, " & _
                 "PAYMENT_TERMS, PAYMENT_DUE_DATE, INVOICE_LANGUAGE, INVOICE_STATUS, USE_GROSS_AMOUNTS, UPDATED_BY, UPDATED_AT) " & _
                 "VALUES(~Company,129,3,COMPANY~,~VoucherGroup,129,2,VOUCHER_GROUP~,~VoucherNumber,129,6,VOUCHER_NUMBER~," & _
                 "~VoucherDate," & "7,0,VOUCHER_DATE~,~BookDate," & "7,0,BOOK_DATE~," & _
                 "~Account,129,7,ACCOUNT~,~AccountName," & StrParamType & ",32,ACCOUNT_NAME~,~AccountAddress," & StrParamType & ",220,ACCOUNT_ADDRESS~," & _
                 "~FAO," & StrParamType & ",50,FAO~," & _
                 "~AdditionalHeading," & StrParamType & ",200,ADDITIONAL_HEADING~,~CustomerReference," & StrParamType & ",12,CUSTOMER_REFERENCE~,~VATRegNo," & StrParamType & ",20,VAT_REG_NO~,~VATCode,129,2,VAT_CODE~,~VATRate," & "131,5,VAT_RATE~,~VATStyle,131,1,INVOICE_VAT_STYLE~," & _
                 "~CurrencyCode,129,3,CURRENCY_CODE~,~CurrencyConvRate," & "5,1,CURRENCY_CONV_RATE~,~OurReference," & StrParamType & ",12,OUR_REFERENCE~,~OurContact," & StrParamType & ",20,OUR_CONTACT~,~OurContactTel," & StrParamType & ",20,OUR_CONTACT_TEL~,~DespatchDate," & "7,0,DESPATCH_DATE~," & _
                 "~PaymentTerms," & StrParamType & ",50,PAYMENT_TERMS~,~PaymentDueDate," & "7,0,PAYMENT_DUE_DATE~,~InvoiceLanguage," & "131,3,INVOICE_LANGUAGE~,~InvoiceStatus,131,4,INVOICE_STATUS~,~UseGrossAmounts,131,1,USE_GROSS_AMOUNTS~,~UpdatedBy,129,3,UPDATED_BY~,SYSDATE)"

        ' Both branches return the generated key through the InvoiceId parameter. SQL Server sets
        ' it from SCOPE_IDENTITY() after the insert and uses GETDATE() for the timestamp. The
        ' other path wraps the insert in a block with RETURNING INTO.
        If DBIsSQLServer() Then
            strSQL = strSQL.Replace("SYSDATE", "GETDATE()")
            strSQL &= "; Set ~InvoiceId,131,10,INVOICE_ID~ = SCOPE_IDENTITY();"
        Else
            strSQL = "BEGIN " & strSQL & " RETURNING INVOICE_ID INTO ~InvoiceId,131,10,INVOICE_ID~; END;"
        End If

        mSQLInsertCmdHeader = New OleDbCommand(strSQL, mCnn)
        GenerateParamsOleDbSQLCommand(mSQLInsertCmdHeader)
        ' The parameter is marked Output so that the new INVOICE_ID comes back after each header
        ' insert. Invoice lines need this value.
        mSQLInsertCmdHeader.Parameters("InvoiceId").Direction = ParameterDirection.Output
        ' A scale of 3 keeps three decimals of the VAT rate in the inserted value.
        mSQLInsertCmdHeader.Parameters("VATRate").Scale = 3
        mdaHeader.SelectCommand = mSQLSelectCmdHeader
        mdaHeader.InsertCommand = mSQLInsertCmdHeader

        mdtHeader = New DataTable
        mdaHeader.Fill(mdtHeader)

    End Sub

    ''' <summary>
    ''' Builds the empty INVOICE_LINES table and its insert command. INVOICE_ID is an input value
    ''' here, so the header's generated id must be known before its lines are inserted.
    ''' </summary>
    Private Sub InitialiseDetailsData()

        Dim strSQL As String
        Dim StrParamType As String = "129"

        strSQL = "SELECT INVOICE_ID, INVOICE_LINE_ID, NARRATIVE, AMOUNT_GROSS, VAT_RATE, VAT_CODE, AMOUNT_NET, AMOUNT_VAT, NARRATIVE_ID FROM FMA_INV.INVOICE_LINES WHERE 1=2"
        ' mCnn is replaced again. From here on, the line commands and any later users of mCnn
        ' share this new connection object.
        mCnn = New OleDbConnection(ConnectionString)
        mSQLSelectCmdDetails = New OleDbCommand(strSQL, mCnn)
        GenerateParamsOleDbSQLCommand(mSQLSelectCmdDetails)

        If DBIsSQLServer() Then StrParamType = "200"
        strSQL = "INSERT INTO FMA_INV.INVOICE_LINES " & _
            "(INVOICE_ID, INVOICE_LINE_ID, NARRATIVE, AMOUNT_GROSS, VAT_RATE, VAT_CODE, AMOUNT_NET, AMOUNT_VAT, NARRATIVE_ID) " & _
            "VALUES(~InvoiceId,131,10,INVOICE_ID~,~InvoiceLineId,131,6,INVOICE_LINE_ID~,~Narrative," & StrParamType & ",500,NARRATIVE~,~AmountGross,131,11,AMOUNT_GROSS~,~VATRate,14,6,VAT_RATE~,~VATCode,129,2,VAT_CODE~,~AmountNet,131,11,AMOUNT_NET~,~AmountVAT,131,11,AMOUNT_VAT~,~NarrativeId,131,10,NARRATIVE_ID~)"

        If DBIsSQLServer() Then strSQL = strSQL.Replace("SYSDATE", "GETDATE()")

        mSQLInsertCmdDetails = New OleDbCommand(strSQL, mCnn)
        GenerateParamsOleDbSQLCommand(mSQLInsertCmdDetails)
        ' The amounts get scale 2 and the VAT rate scale 3, matching the rounding applied in
        ' mdaDetails_RowUpdating.
        mSQLInsertCmdDetails.Parameters("AmountGross").Scale = 2
        mSQLInsertCmdDetails.Parameters("VATRate").Scale = 3
        mSQLInsertCmdDetails.Parameters("AmountNet").Scale = 2
        mSQLInsertCmdDetails.Parameters("AmountVAT").Scale = 2
        mdaDetails.SelectCommand = mSQLSelectCmdDetails
        mdaDetails.InsertCommand = mSQLInsertCmdDetails

        mdtDetails = New DataTable
        mdaDetails.Fill(mdtDetails)

    End Sub

    ''' <summary>
    ''' Runs once per row, just before that row's insert executes. It acts on the parameter values
    ''' taken from the row, so only what is sent is rounded.
    ''' </summary>
    Private Sub mdaDetails_RowUpdating(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatingEventArgs) Handles mdaDetails.RowUpdating

        ' Round the VAT rate to 3 dp and the amounts to 2 dp
        RoundNumericParamTo3DP(e.Command.Parameters.Item("VATRate"))
        RoundNumericParamTo2DP(e.Command.Parameters.Item("AmountGross"))
        RoundNumericParamTo2DP(e.Command.Parameters.Item("AmountNet"))
        RoundNumericParamTo2DP(e.Command.Parameters.Item("AmountVAT"))

    End Sub

    ''' <summary>
    ''' Builds the three posting tables (header, detail and totals), all keyed by INVOICE_ID. Every
    ''' command is created with mCnn and mdbTrans, so both must be set first, and the inserts run
    ''' inside that transaction.
    ''' </summary>
    Private Sub InitialisePostingsData()

        Dim strSQL As String
        Dim StrParamType As String = "129"

        If DBIsSQLServer() Then StrParamType = "200"

        ' Initialise table defs. for header, lines and totals datatables, data adapters and command objects
        strSQL = "SELECT INVOICE_ID, SOURCE, FMA_USER_ID, COMPANY, BOOK_DATE_YMD, PERIOD_YYPP, VOUCHER_GROUP, VOUCHER_NUMBER, VOUCHER_DATE_YMD, REFERENCE, ACCOUNT, CURRENCY, BOOK_TEXT
                                , DISCOUNT_PERC, VOUCHER_TYPE, CONVERSION_RATE FROM FMAIF.TRANS_INV_HEADER WHERE 1=2"
        ' The select command has no tokens, so unlike the inserts it is not passed to
        ' GenerateParamsOleDbSQLCommand.
        mSQLSelectCmdPostingsHeader = New OleDbCommand(strSQL, mCnn, mdbTrans)

        ' Dates are sent as six-character text in BOOK_DATE_YMD and VOUCHER_DATE_YMD, and the
        ' period as four-character PERIOD_YYPP. Callers must format these values before adding
        ' rows.
        strSQL = "INSERT INTO FMAIF.TRANS_INV_HEADER (INVOICE_ID, SOURCE, FMA_USER_ID, COMPANY, BOOK_DATE_YMD, PERIOD_YYPP, VOUCHER_GROUP, VOUCHER_NUMBER, VOUCHER_DATE_YMD, REFERENCE, ACCOUNT, CURRENCY, BOOK_TEXT
                                , DISCOUNT_PERC, VOUCHER_TYPE, CONVERSION_RATE) VALUES(~InvoiceId,131,10,INVOICE_ID~,~Source," & StrParamType & ",6,SOURCE~,~UserId," & StrParamType & ",3,FMA_USER_ID~,~Company," & StrParamType & ",3,COMPANY~,~BookDate," & StrParamType & ",6,BOOK_DATE_YMD~,~Period," & StrParamType & ",4,PERIOD_YYPP~,~VoucherGroup," & StrParamType & ",2,VOUCHER_GROUP~," & _
                      "~VoucherNumber," & StrParamType & ",6,VOUCHER_NUMBER~,~VoucherDate," & StrParamType & ",6,VOUCHER_DATE_YMD~,~Reference," & StrParamType & ",12,REFERENCE~,~Account," & StrParamType & ",7,ACCOUNT~,~Currency," & StrParamType & ",3,CURRENCY~,~BookText," & StrParamType & ",12,BOOK_TEXT~," & _
                      "~DiscountPerc,131,5,DISCOUNT_PERC~,~VoucherType," & StrParamType & ",2,VOUCHER_TYPE~,~ConversionRate," & StrParamType & ",7,CONVERSION_RATE~)"
        mSQLInsertCmdPostingsHeader = New OleDbCommand(strSQL, mCnn, mdbTrans)
        GenerateParamsOleDbSQLCommand(mSQLInsertCmdPostingsHeader)
        mdaPostingsHeader.SelectCommand = mSQLSelectCmdPostingsHeader
        mdaPostingsHeader.InsertCommand = mSQLInsertCmdPostingsHeader

        mdtPostingsHeader = New DataTable
        mdaPostingsHeader.Fill(mdtPostingsHeader)

        strSQL = "SELECT INVOICE_ID, DETAIL_ID, ACCOUNT, DEBIT_OR_CREDIT, NET_AMOUNT_HOME, VAT_CODE, VAT_HOME, CURRENCY, NET_AMOUNT_ACT, BOOK_TEXT, V_CODE, A_CODES, V_CODE_2, A_CODES_2, MATCH_NO, VAT_ACTUAL
                                FROM FMAIF.TRANS_INV_DETAIL WHERE 1=2"
        mSQLSelectCmdPostingsLines = New OleDbCommand(strSQL, mCnn, mdbTrans)

        ' Each detail row carries its own DETAIL_ID. Net and VAT amounts are held both in home
        ' currency and in the actual currency.
        strSQL = "INSERT INTO FMAIF.TRANS_INV_DETAIL (INVOICE_ID, DETAIL_ID, ACCOUNT, DEBIT_OR_CREDIT, NET_AMOUNT_HOME, VAT_CODE, VAT_HOME, CURRENCY, NET_AMOUNT_ACT, BOOK_TEXT, V_CODE, 
                                A_CODES, V_CODE_2, A_CODES_2, MATCH_NO, VAT_ACTUAL) VALUES(~InvoiceId,131,10,INVOICE_ID~,~DetailId,131,10,DETAIL_ID~,~Account," & StrParamType & ",7,ACCOUNT~,~DebitOrCredit," & StrParamType & ",1,DEBIT_OR_CREDIT~,~NetAmountHome,131,11,NET_AMOUNT_HOME~,~VATCode," & StrParamType & ",2,VAT_CODE~,~VATHome,131,11,VAT_HOME~,~Currency," & StrParamType & ",3,CURRENCY~,~NetAmountAct,131,11,NET_AMOUNT_ACT~,~BookText," & StrParamType & ",12,BOOK_TEXT~,~VCode," & StrParamType & ",1,V_CODE~," & _
                      "~ACodes," & StrParamType & ",12,A_CODES~,~VCode2," & StrParamType & ",1,V_CODE_2~,~ACodes2," & StrParamType & ",12,A_CODES_2~,~MatchNo," & StrParamType & ",8,MATCH_NO~,~VATActual,131,11,VAT_ACTUAL~)"
        mSQLInsertCmdPostingsLines = New OleDbCommand(strSQL, mCnn, mdbTrans)
        GenerateParamsOleDbSQLCommand(mSQLInsertCmdPostingsLines)
        mdaPostingsLines.SelectCommand = mSQLSelectCmdPostingsLines
        mdaPostingsLines.InsertCommand = mSQLInsertCmdPostingsLines

        mdtPostingsLines = New DataTable
        mdaPostingsLines.Fill(mdtPostingsLines)

        strSQL = "SELECT INVOICE_ID, DUE_DATE_YMD, DISC_DATE_YMD, DISCOUNT_ACTUAL, GROSS_HOME, GROSS_ACTUAL, VAT_HOME, VAT_ACTUAL, VAT_CODE, MATCH_NO
                                FROM FMAIF.TRANS_INV_TOTALS WHERE 1=2"
        mSQLSelectCmdPostingsTotals = New OleDbCommand(strSQL, mCnn, mdbTrans)

        ' The totals row holds the due and discount dates as six-character text. It also holds the
        ' gross and VAT totals in both currencies and the MATCH_NO shared with the detail rows.
        strSQL = "INSERT INTO FMAIF.TRANS_INV_TOTALS (INVOICE_ID, DUE_DATE_YMD, DISC_DATE_YMD, DISCOUNT_ACTUAL, GROSS_HOME, GROSS_ACTUAL, VAT_HOME, VAT_ACTUAL, VAT_CODE, MATCH_NO) VALUES(~InvoiceId,131,10,INVOICE_ID~,~DueDate," & StrParamType & ",6,DUE_DATE_YMD~,~DiscDate," & StrParamType & ",6,DISC_DATE_YMD~,~DiscountActual,131,11,DISCOUNT_ACTUAL~," & _
                      "~GrossHome,131,11,GROSS_HOME~,~GrossActual,131,11,GROSS_ACTUAL~,~VATHome,131,11,VAT_HOME~,~VATActual,131,11,VAT_ACTUAL~,~VATCode," & StrParamType & ",2,VAT_CODE~,~MatchNo," & StrParamType & ",8,MATCH_NO~)"
        mSQLInsertCmdPostingsTotals = New OleDbCommand(strSQL, mCnn, mdbTrans)
        GenerateParamsOleDbSQLCommand(mSQLInsertCmdPostingsTotals)
        mdaPostingsTotals.SelectCommand = mSQLSelectCmdPostingsTotals
        mdaPostingsTotals.InsertCommand = mSQLInsertCmdPostingsTotals

        mdtPostingsTotals = New DataTable
        mdaPostingsTotals.Fill(mdtPostingsTotals)

    End Sub

    ''' <summary>
    ''' Rounds only DiscountPerc, just before each posting header row is inserted. No other posting
    ''' parameters are rounded here.
    ''' </summary>
    Private Sub mdaPostingsHeader_RowUpdating(ByVal sender As Object, ByVal e As OleDb.OleDbRowUpdatingEventArgs) Handles mdaPostingsHeader.RowUpdating

        ' Ensure that the Percentage Discount is rounded to 2 dp
        RoundNumericParamTo2DP(e.Command.Parameters.Item("DiscountPerc"))

    End Sub

#End Region

End Module
