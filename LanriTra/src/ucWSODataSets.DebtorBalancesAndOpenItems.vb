Option Explicit On

Partial Public Class ucWSODataSets
    Inherits System.Windows.Forms.UserControl

#Region "Constants"
#Region "SQL Views"

    ' SQL views
#End Region
    ' Format constant
#End Region

    '------------------------------------------------------------------------------    
    Private Sub LoadDebtorAccountBalances()
        ' This is the one call that fills slot nine (an empty string) and slot eleven (False),
        ' with the lookup kind in slot twelve as in every other call that has one. As a .NET
        ' numeric format, "000" shows at least three digits, so 7 appears as 007.
        LoadItem(FMA_1001, FMA_DBA, "Company Number", "COMPANY_NUMBER", "", DataTypes.flexDTString, "000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", , False, clsWSOCombos.DropDownTypes.ddtCompany)
        LoadItem(1002, FMA_DBA, "Company Name", "COMPANY_NAME", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)
        ' Empty slots before the lookup kind leave the format and slots nine to eleven at their
        ' defaults; both views use the debtor ledger list here.
        LoadItem(1003, FMA_DBA, "Ledger Number", "LEDGER_NUMBER", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtLedgNumDeb)
        ' As a numeric format, "0.000000" always shows six decimals, so 12.5 appears as 12.500000;
        ' Related Account Number and Master Account reuse it in both views.
        LoadItem(FMA_1004, FMA_DBA, "Account Number", "ACCOUNT_NUMBER", "", DataTypes.flexDTString, "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1005, FMA_DBA, "Account Name", "ACCOUNT_NAME", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)
        ' Account Status and the Result Indicator (1040) are the two calls that pass True in slot
        ' thirteen, each right after its lookup kind; every other call leaves that slot empty.
        LoadItem(1309, FMA_DBA, "Account Status", "ACCOUNT_STATUS", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, , , , clsWSOCombos.DropDownTypes.ddtStatus, True)
        LoadItem(1006, FMA_DBA, "Country Code", "COUNTRY_CODE", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtCountry)
        ' The balances view gives its currency symbol the ddtAnyCurrency list, whereas every
        ' currency symbol column in the open-items routine uses ddtCurrency.
        LoadItem(1289, FMA_DBA, "Currency Symbol", "CURRENCY_SYMBOL", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtAnyCurrency)
        ' Credit Limit is this view's one decimal column; unlike the currency columns below it
        ' passes nothing after the alignment.
        LoadItem(1061, FMA_DBA, "Credit Limit", "CREDIT_LIMIT", "", DataTypes.flexDTDecimal, , C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)
        LoadItem(1248, FMA_DBA, "Related Account Number", "RELATED_ACCOUNT", "", DataTypes.flexDTString, "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1253, FMA_DBA, "Related Account Name", "RELATED_ACCOUNT_NAME", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)
        LoadItem(1009, FMA_DBA, "Credit Type", "CREDIT_TYPE", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtCreditType)
        LoadItem(1010, FMA_DBA, "Master Account", "MASTER_ACCOUNT", "", DataTypes.flexDTString, "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1011, FMA_DBA, "Reporting Code", "REPORTING_CODE", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtRepCode)
        LoadItem(1012, FMA_DBA, "Administration Code", "ADMINISTRATION_CODE", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtAdminCode)
        LoadItem(1013, FMA_DBA, "Selector A", "SELECTOR_A", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtSelectA)
        LoadItem(1014, FMA_DBA, "Selector B", "SELECTOR_B", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtSelectB)
        ' From here to the end of the routine every column is a currency field with True in slot
        ' fourteen, which no open-items call sets; none of them passes a format string, unlike the
        ' foreign-currency amounts of the open-items view.
        LoadItem(1043, FMA_DBA, "Account Balance", "ACCOUNT_BALANCE", "", DataTypes.flexDTCurrency, , C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, , , , , , True)
        LoadItem(1044, FMA_DBA, "Opening Balance Last Year", "OPENING_BALANCE_LAST_YEAR", "", DataTypes.flexDTCurrency, , C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, , , , , , True)
        LoadItem(1045, FMA_DBA, "Total Debits Last Year", "DEBIT_LAST_YEAR", "", DataTypes.flexDTCurrency, , C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, , , , , , True)
        LoadItem(1046, FMA_DBA, "Total Credits Last Year", "CREDIT_LAST_YEAR", "", DataTypes.flexDTCurrency, , C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, , , , , , True)
        LoadItem(1047, FMA_DBA, "Opening Balance This Year", "OPENING_BALANCE_THIS_YEAR", "", DataTypes.flexDTCurrency, , C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, , , , , , True)
        LoadItem(1048, FMA_DBA, "Closed Period Debits This Year", "CLOSED_PERIOD_DEBIT_THIS_YEAR", "", DataTypes.flexDTCurrency, , C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, , , , , , True)
        LoadItem(1049, FMA_DBA, "Closed Period Credits This Year", "CLOSED_PERIOD_CREDIT_THIS_YEAR", "", DataTypes.flexDTCurrency, , C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, , , , , , True)
        LoadItem(1050, FMA_DBA, "Open Period Debits This Year", "OPEN_PERIOD_DEBIT_THIS_YEAR", "", DataTypes.flexDTCurrency, , C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, , , , , , True)
        LoadItem(1051, FMA_DBA, "Open Period Credits This Year", "OPEN_PERIOD_CREDIT_THIS_YEAR", "", DataTypes.flexDTCurrency, , C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, , , , , , True)
    End Sub

    '------------------------------------------------------------------------------    
    Private Sub LoadDebtorAccountOpenItems()
        ' The first nine calls, plus Credit Type, Master Account, Reporting Code, Administration
        ' Code and Selectors A and B, repeat the balances routine with only the view name changed;
        ' Credit Limit (1061), currency 1289 and the balance totals 1043 to 1051 are not
        ' registered here.
        LoadItem(FMA_1001, FMA_DOI, "Company Number", "COMPANY_NUMBER", "", DataTypes.flexDTString, "000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", , False, clsWSOCombos.DropDownTypes.ddtCompany)
        LoadItem(1002, FMA_DOI, "Company Name", "COMPANY_NAME", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)
        LoadItem(1003, FMA_DOI, "Ledger Number", "LEDGER_NUMBER", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtLedgNumDeb)
        LoadItem(FMA_1004, FMA_DOI, "Account Number", "ACCOUNT_NUMBER", "", DataTypes.flexDTString, "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1005, FMA_DOI, "Account Name", "ACCOUNT_NAME", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)
        LoadItem(1309, FMA_DOI, "Account Status", "ACCOUNT_STATUS", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, , , , clsWSOCombos.DropDownTypes.ddtStatus, True)
        LoadItem(1006, FMA_DOI, "Country Code", "COUNTRY_CODE", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtCountry)
        LoadItem(1248, FMA_DOI, "Related Account Number", "RELATED_ACCOUNT", "", DataTypes.flexDTString, "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1253, FMA_DOI, "Related Account Name", "RELATED_ACCOUNT_NAME", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)
        ' Payment terms belong to this view alone: the code column carries a lookup, while 1008
        ' holds the name as plain text.
        LoadItem(1007, FMA_DOI, "Payment Terms Code", "PAYMENT_TERMS_CODE", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, , , , clsWSOCombos.DropDownTypes.ddtPayTerCod)
        LoadItem(1008, FMA_DOI, "Payment Terms", "PAYMENT_TERMS_NAME", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)
        LoadItem(1009, FMA_DOI, "Credit Type", "CREDIT_TYPE", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtCreditType)
        LoadItem(1010, FMA_DOI, "Master Account", "MASTER_ACCOUNT", "", DataTypes.flexDTString, "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        ' Bank Account Country reuses the country list of Country Code but under its own id and
        ' field.
        LoadItem(1176, FMA_DOI, "Bank Account Country", "BANK_COUNTRY", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtCountry)
        ' The four bank data columns, 1239 to 1242, are centred strings with no format and no
        ' lookup.
        LoadItem(1239, FMA_DOI, "Bank Account Data 1", "BANK_CODE_1", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1240, FMA_DOI, "Bank Account Data 2", "BANK_CODE_2", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1241, FMA_DOI, "Bank Account Data 3", "BANK_CODE_3", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1242, FMA_DOI, "Bank Account Data 4", "BANK_CODE_4", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1011, FMA_DOI, "Reporting Code", "REPORTING_CODE", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtRepCode)
        LoadItem(1012, FMA_DOI, "Administration Code", "ADMINISTRATION_CODE", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtAdminCode)
        LoadItem(1013, FMA_DOI, "Selector A", "SELECTOR_A", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtSelectA)
        LoadItem(1014, FMA_DOI, "Selector B", "SELECTOR_B", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtSelectB)
        LoadItem(1015, FMA_DOI, "Voucher Group", "VOUCHER_GROUP", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1016, FMA_DOI, "Voucher Group Description", "VOUCHER_GROUP_DESC", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)
        ' As a numeric format, "000000" pads to six digits, so 4521 appears as 004521.
        LoadItem(1017, FMA_DOI, "Voucher Number", "VOUCHER_NUMBER", "", DataTypes.flexDTString, "000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        ' The date columns leave slot seven empty and pass no format string.
        LoadItem(1018, FMA_DOI, "Voucher Date", "VOUCHER_DATE", "", DataTypes.flexDTDate, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1019, FMA_DOI, "Book Date", "BOOK_DATE", "", DataTypes.flexDTDate, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1020, FMA_DOI, "Text", "TEXT", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)
        LoadItem(1502, FMA_DOI, "FMA User", "USER_ID", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, , , , clsWSOCombos.DropDownTypes.ddtUserId)
        LoadItem(1021, FMA_DOI, "Reference", "REFERENCE", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)
        ' The actual currency symbol (1025) reads the same CURRENCY_SYMBOL field that the balances
        ' view registers as 1289 with ddtAnyCurrency, so one field name carries a different id and
        ' list in each view.
        LoadItem(1311, FMA_DOI, "Home Currency Symbol", "HOME_CURRENCY", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtCurrency)
        ' The home-currency debit and credit pass no format string, while the currency amounts
        ' below pass DefaultCurrencyFormat.
        LoadItem(1023, FMA_DOI, "Debit Amount(Home)", "DEBIT_AMOUNT", "", DataTypes.flexDTCurrency, , C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)
        LoadItem(1024, FMA_DOI, "Credit Amount(Home)", "CREDIT_AMOUNT", "", DataTypes.flexDTCurrency, , C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)
        LoadItem(1025, FMA_DOI, "Actual Currency Symbol", "CURRENCY_SYMBOL", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtCurrency)
        ' DefaultCurrencyFormat has two sections, positive then negative: 1234.5 appears as
        ' 1,234.50 and -1234.5 as (1,234.50) with no minus sign, and zero takes the first section
        ' and shows 0.00.
        LoadItem(1026, FMA_DOI, "Debit Amount (Currency)", "CURR_DEBIT_AMOUNT", "", DataTypes.flexDTCurrency, DefaultCurrencyFormat, C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)
        LoadItem(1027, FMA_DOI, "Credit Amount (Currency)", "CURR_CREDIT_AMOUNT", "", DataTypes.flexDTCurrency, DefaultCurrencyFormat, C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)
        ' Aged and overdue days are decimal columns with no format string, left-aligned.
        LoadItem(1028, FMA_DOI, "Aged Days", "AGED_DAYS", "", DataTypes.flexDTDecimal, , C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)
        LoadItem(1029, FMA_DOI, "Overdue Days", "OVERDUE_DAYS", "", DataTypes.flexDTDecimal, , C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)
        LoadItem(1030, FMA_DOI, "Reminder Number", "REMINDER_NO_DD", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)
        LoadItem(1031, FMA_DOI, "Reminder Date", "REMINDER_DEBIT_DATE", "", DataTypes.flexDTDate, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1032, FMA_DOI, "Due Date", "DUE_DATE", "", DataTypes.flexDTDate, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        ' Discount % is typed flexDTCurrency and uses the currency format, so 2.5 appears as 2.50
        ' with no percent sign.
        LoadItem(1033, FMA_DOI, "Discount %", "DISC_PERCENT", "", DataTypes.flexDTCurrency, DefaultCurrencyFormat, C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)
        LoadItem(1034, FMA_DOI, "Discount Currency Symbol", "DISC_CURR_SYMBOL", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtCurrency)
        LoadItem(1035, FMA_DOI, "Discount Amount (Currency)", "DISC_AMOUNT", "", DataTypes.flexDTCurrency, DefaultCurrencyFormat, C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)
        LoadItem(1036, FMA_DOI, "Discount Date", "DISC_DATE", "", DataTypes.flexDTDate, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        ' As a numeric format, "00" pads to two digits, so 5 appears as 05; the matching
        ' description is column 1323, which has no lookup.
        LoadItem(1037, FMA_DOI, "Tax Type", "VAT_TYPE", "", DataTypes.flexDTString, "00", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtTaxType)
        LoadItem(1323, FMA_DOI, "Tax Type Description", "VAT_TYPE_NAME", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)
        ' A doubled quote inside a VB string literal yields one quote character, so this caption
        ' reads "Hold" Reason with the quotes shown; 1040 uses the same escape.
        LoadItem(1038, FMA_DOI, """Hold"" Reason", "HOLD", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)
        LoadItem(1039, FMA_DOI, "Notes", "HOLD_NOTES", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)
        ' Last column of the open-items view; like Account Status, it passes True in slot thirteen
        ' right after its lookup kind.
        LoadItem(1040, FMA_DOI, """Result"" Indicator", "OPEN_MATCH_FLAG", "", DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtOMFlag, True)
    End Sub

End Class
