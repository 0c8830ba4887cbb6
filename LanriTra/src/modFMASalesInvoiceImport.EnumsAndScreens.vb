Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Module modFMASalesInvoiceImport

#Region "FMA Enumerations"

    ''' <summary>
    ''' Status values start at 1, so a zero value matches none of these members.
    ''' </summary>
    Public Enum FMAStatuses
        stFMAActive = 1
        stFMAClosed = 2
        stFMAInactive = 3
    End Enum

    ''' <summary>
    ''' CreditNote is derived from Invoice, which gives Invoice = 1 and CreditNote = 2.
    ''' </summary>
    Public Enum FMAPostingTypes
        Invoice = 1
        CreditNote = FMAPostingTypes.Invoice + 1
    End Enum

    ''' <summary>
    ''' Each member is one more than the one before, so the values run 0 to 5 in declaration order.
    ''' Inserting a member in the middle would renumber every member after it.
    ''' </summary>
    Public Enum VATStyles
        dtInland = 0
        dtIntraEC = dtInland + 1
        dtNonEC = dtIntraEC + 1
        dtInlandMulti = dtNonEC + 1 'Contains VAT codes A - **
        dtIntraECGoods = dtInlandMulti + 1 'New VAT option from FMA
        dtIntraECServices = dtIntraECGoods + 1 'New VAT option from FMA
    End Enum

    ''' <summary>
    ''' Codes are grouped by range: 100s for voucher, 120s for customer, 130s for VAT, 140s and 150s
    ''' for currency and rate, 160s for language, 170 for invoice total, 200s for narrative and line
    ''' totals, 300s for posting lines, accounts and booking codes, and 400s for deferred revenue.
    ''' NoError is the only zero.
    ''' </summary>
    Public Enum FMASalesInvoiceImportStatusCode
        NoError = 0
        VoucherGroupIsRequired = 100
        VoucherGroupIsInvalid = 101
        VoucherNumberNotAllowed = 112
        VoucherBookTextIsRequired = 115
        CustomerAccountRequired = 120
        CustomerAccountNotFound = 121
        VATCodeIsRequired = 130
        VATCodeNotAllowedWithVoucherGroup = 131
        VATCodeDefaultNotAvailable = 132
        CurrencyIsRequired = 140
        CurrencyIsNotAValidFMACurrency = 141
        CurrencyIsNotAllowedWithCustomer = 142
        CurrencyConversionRateIsRequired = 150
        CurrencyConversionRateMustBeGreaterThanZero = 151
        InvoiceLanguageIsRequired = 160
        InvoiceLanguageIsInvalid = 161
        InvoiceAmountTotalIsRequired = 170
        NarrativeIsRequired = 200
        LineTotalNotEqualToInvoiceTotal = 210
        LinesMustIncludeAtLeastOneAmount = 211
        LineAmountsAreIncorrect = 212
        PostingTotalNotEqualToInvoiceValue = 300
        PostingLineAmountRequired = 310
        AccountCodeNotSpecified = 320
        AccountCodeInvalidFormat = 321
        AccountCodeDoesNotExist = 322
        AccountCodeNotValidWithCurrency = 323
        BookingCodeRequiredCostCentre = 330
        BookingCodeRequiredProject = 331
        BookingCodeRequiredFixedAsset = 332
        BookingCodeRequiredACode = 333
        BookingCodeInvalidCostCentre = 340
        BookingCodeInvalidProject = 341
        BookingCodeInvalidFixedAsset = 342
        BookingCodeInvalidACode = 343
        BookingCodesInvalidAgainstContra = 350
        DeferredRevenueNoRecords = 400
        DeferredRevenueStartDateRequired = 410
        DeferredRevenueOccurrencesNotValid = 420
        DeferredRevenueDayOfPeriodNotValid = 430
        DeferredRevenueAccountNotValid = 440
        DeferredRevenueCreditDoNotEqualDebits = 450
    End Enum
#End Region

#Region "FMA Related tables"
#Region "Table Adapters"


#End Region

#Region "SQL"



#End Region
#End Region

#Region "DB Connection and Transaction variables"


#End Region

#Region "Disable FMA Nulls Events"

    ''' <summary>
    ''' Raised before each row's command runs, so the amount parameters are passed through
    ''' RoundNumericParamTo2DP just before the values are written.
    ''' </summary>
    Private Sub mdaPostingsLines_RowUpdating(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatingEventArgs) Handles mdaPostingsLines.RowUpdating
        ' The lookup is by name, so the command for every updated row must carry all four
        ' parameters. A missing name makes Parameters.Item throw.
        RoundNumericParamTo2DP(e.Command.Parameters.Item("NetAmountHome"))
        RoundNumericParamTo2DP(e.Command.Parameters.Item("VATHome"))
        RoundNumericParamTo2DP(e.Command.Parameters.Item("NetAmountAct"))
        RoundNumericParamTo2DP(e.Command.Parameters.Item("VATActual"))
    End Sub

    ''' <summary>
    ''' This is the same step for the totals adapter, applied to its discount, gross and VAT
    ''' amounts.
    ''' </summary>
    Private Sub mdaPostingsTotals_RowUpdating(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatingEventArgs) Handles mdaPostingsTotals.RowUpdating
        RoundNumericParamTo2DP(e.Command.Parameters.Item("DiscountActual"))
        RoundNumericParamTo2DP(e.Command.Parameters.Item("GrossHome"))
        RoundNumericParamTo2DP(e.Command.Parameters.Item("GrossActual"))
        RoundNumericParamTo2DP(e.Command.Parameters.Item("VATActual"))
    End Sub

#End Region

#Region "Initialisation Procedures"

    ''' <summary>
    ''' Builds the select and insert commands for the recurring posting header and its lines, then
    ''' attaches them to the two adapters. It must run after mCnn and mdbTrans are set, because the
    ''' commands keep those objects.
    ''' </summary>
    Private Sub InitialisePostingRVData()
        Dim strSQL As String
        '~TOTAL_DEBITS - is purposely twice, occurs a second time because they update the reuse header record
        '                with 'cumulated debit total' as well

        Dim sParameter As String = CStr( _
            OleDbType.Char)
        ' On SQL Server the text parameters are typed VarChar. Otherwise they stay Char. The
        ' numeric amount parameters are the same in both cases.
        If DBIsSQLServer() Then
            sParameter = CStr(OleDbType.VarChar)
        End If

        ' The condition 1=2 is never true. The select therefore returns no rows, only the column
        ' layout of the table.
        strSQL = "SELECT REUSE_DBKEY, DESCRIPTION, VOUCHER_GROUP, CURRENCY, OCCURRENCES_USED, REUSE_LINE_COUNT, CREATED_DATE, CREATED_BY_S, AMENDED_DATE, AMENDED_TIME, AMENDED_BY_S, POSTED_VOU_NO,
                                        START_BOOK_DATE, NEXT_BOOK_DATE, DAY_OF_PERIOD, FREQUENCY_DAYS, OCCURRENCES, TOTAL_DEBITS, CUMUL_DEBITS FROM EUROBS.REUSE WHERE 1=2"
        mSQLSelectCmdPostingsHeaderRV = New OleDbCommand(strSQL, mCnn, mdbTrans)

        ' Each token between tildes lists a parameter name, an OleDbType value as text, a size and
        ' a column name. Text fields take the type chosen above, while the debit amounts use
        ' Numeric with size 11.
        strSQL = "INSERT INTO EUROBS.REUSE (REUSE_DBKEY, DESCRIPTION, VOUCHER_GROUP, CURRENCY, OCCURRENCES_USED, REUSE_LINE_COUNT, CREATED_DATE, CREATED_BY_S, AMENDED_DATE, AMENDED_TIME, AMENDED_BY_S, POSTED_VOU_NO,
                                        START_BOOK_DATE, NEXT_BOOK_DATE, DAY_OF_PERIOD, FREQUENCY_DAYS, OCCURRENCES, TOTAL_DEBITS, CUMUL_DEBITS) VALUES(~REUSE_DBKEY," & sParameter & ",20,REUSE_DBKEY~,~DESCRIPTION," & sParameter & ",40,DESCRIPTION~,~VOUCHER_GROUP," & sParameter & ",2,VOUCHER_GROUP~,~CURRENCY," & sParameter & ",3,CURRENCY~,~OCCURRENCES_USED," & sParameter & ",2,OCCURRENCES_USED~,~REUSE_LINE_COUNT," & sParameter & ",4,REUSE_LINE_COUNT~,~CREATED_DATE," & sParameter & ",8,CREATED_DATE~,~CREATED_BY_S," & sParameter & ",4,CREATED_BY_S~,~AMENDED_DATE," & sParameter & ",8,AMENDED_DATE~,~AMENDED_TIME," & sParameter & ",6,AMENDED_TIME~,~AMENDED_BY_S," & sParameter & ",4,AMENDED_BY_S~,~POSTED_VOU_NO," & sParameter & ",6,POSTED_VOU_NO~,~START_BOOK_DATE," & sParameter & ",8,START_BOOK_DATE~,~NEXT_BOOK_DATE," & sParameter & ",8,NEXT_BOOK_DATE~,~DAY_OF_PERIOD," & sParameter & ",2,DAY_OF_PERIOD~,~FREQUENCY_DAYS," & sParameter & ",2,FREQUENCY_DAYS~,~OCCURRENCES," & sParameter & ",2,OCCURRENCES~,~TOTAL_DEBITS," & CStr(OleDbType.Numeric) & ",11,TOTAL_DEBITS~,~TOTAL_DEBITS," & CStr(OleDbType.Numeric) & ",11,CUMUL_DEBITS~)"
        mSQLInsertCmdPostingsHeaderRV = New OleDbCommand(strSQL, mCnn, mdbTrans)
        ' This runs straight after the insert command is built and before the adapter receives it,
        ' so the adapter only ever sees the command after this helper has processed the tokens.
        GenerateParamsOleDbSQLCommand(mSQLInsertCmdPostingsHeaderRV)

        ' Only Select and Insert commands are set, so Update on this adapter can save only Added
        ' rows. A modified or deleted row makes Update fail because no command exists for it.
        With mdaPostingsHeaderRV
            .SelectCommand = mSQLSelectCmdPostingsHeaderRV
            .InsertCommand = mSQLInsertCmdPostingsHeaderRV
        End With

        ' The lines table uses the same empty-result select, keyed by REUSE_DBKEY like the header.
        strSQL = "SELECT REUSE_DBKEY, ACCOUNT_8, ANALYSIS_TYPE_S, ANALYSIS_CODE, EXTENDED_TEXT, REUSE_AMOUNT, DEBIT_CREDIT_S, REUSE_SEQUENCE, SET_NO, SET_LINE_NO, REUSE_AMT_FINAL, CURR_AMT, CURR_AMT_FINAL
                                FROM EUROBS.REUSEL WHERE 1=2"
        mSQLSelectCmdPostingsLinesRV = New OleDbCommand(strSQL, mCnn, mdbTrans)

        ' REUSE_AMOUNT, REUSE_AMT_FINAL, CURR_AMT and CURR_AMT_FINAL are Numeric with size 11.
        ' Every other column uses the text type chosen above.
        strSQL = "INSERT INTO EUROBS.REUSEL (REUSE_DBKEY, ACCOUNT_8, ANALYSIS_TYPE_S, ANALYSIS_CODE, EXTENDED_TEXT, REUSE_AMOUNT, DEBIT_CREDIT_S, REUSE_SEQUENCE, SET_NO, SET_LINE_NO, REUSE_AMT_FINAL, CURR_AMT, CURR_AMT_FINAL) VALUES(~REUSE_DBKEY," & sParameter & ",20,REUSE_DBKEY~,~ACCOUNT_8," & sParameter & ",8,ACCOUNT_8~,~ANALYSIS_TYPE_S," & sParameter & ",2,ANALYSIS_TYPE_S~,~ANALYSIS_CODE," & sParameter & ",12,ANALYSIS_CODE~,~EXTENDED_TEXT," & sParameter & ",20,EXTENDED_TEXT~,~REUSE_AMOUNT," & CStr(OleDbType.Numeric) & ",11,REUSE_AMOUNT~,~DEBIT_CREDIT_S," & sParameter & ",2,DEBIT_CREDIT_S~,~REUSE_SEQUENCE," & sParameter & ",4,REUSE_SEQUENCE~,~SET_NO," & sParameter & ",2,SET_NO~,~SET_LINE_NO," & sParameter & ",2,SET_LINE_NO~,~REUSE_AMT_FINAL," & CStr(OleDbType.Numeric) & ",11,REUSE_AMT_FINAL~,~CURR_AMT," & CStr(OleDbType.Numeric) & ",11,CURR_AMT~,~CURR_AMT_FINAL," & CStr(OleDbType.Numeric) & ",11,CURR_AMT_FINAL~)"
        mSQLInsertCmdPostingsLinesRV = New OleDbCommand(strSQL, mCnn, mdbTrans)
        GenerateParamsOleDbSQLCommand(mSQLInsertCmdPostingsLinesRV)

        With mdaPostingsLinesRV
            .SelectCommand = mSQLSelectCmdPostingsLinesRV
            .InsertCommand = mSQLInsertCmdPostingsLinesRV
        End With
    End Sub

#End Region

#Region "Sales Invoice Import Procedures"

    ''' <summary>
    ''' The properties are read late-bound from ParentFormObject, so it can be any object that
    ''' exposes these members. A missing member fails only at run time.
    ''' </summary>
    Friend Sub ShowInvoicingImport(ParentFormObject As Object)
        With New frmSalesInvoiceIFImport
            .AccessibleDescription = CStr(ParentFormObject.AccessibleDescription)
            .OnlyPrintInvoices = CBool(ParentFormObject.OnlyPrintInvoices)
            .PreventAmountEdit = CBool(ParentFormObject.PreventAmountEdit)
            .ImportAllInvoices = CBool(ParentFormObject.ImportAllInvoices)
            .AutoSendEmails = CBool(ParentFormObject.AutoSendEmails)
            .Text = CStr(ParentFormObject.Text)
            .FMAMenuNumber = CStr(ParentFormObject.FMAMenuNumber)
            .Show()
            ' Show returns without waiting, so the import starts with the window already visible
            ' and all settings already copied.
            .ImportInvoices()
        End With
    End Sub

    ''' <summary>
    ''' This copies the same settings as the import dialog except AutoSendEmails. It only shows the
    ''' form and starts no import.
    ''' </summary>
    Friend Sub ShowInvoicingCorrections(ParentFormObject As Object)
        With New frmSalesInvoiceIFCorrections
            .AccessibleDescription = CStr(ParentFormObject.AccessibleDescription)
            .OnlyPrintInvoices = CBool(ParentFormObject.OnlyPrintInvoices)
            .PreventAmountEdit = CBool(ParentFormObject.PreventAmountEdit)
            .ImportAllInvoices = CBool(ParentFormObject.ImportAllInvoices)
            .FMAMenuNumber = CStr(ParentFormObject.FMAMenuNumber)
            .Text = CStr(ParentFormObject.Text)
            .Show()
        End With
    End Sub

#End Region

End Module
