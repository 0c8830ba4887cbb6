Imports C1.Win.C1FlexGrid
Partial Public Class ucWSODataSets
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Passed as the second argument to every call in LoadCreditorAccountMatchedItems, so each of
    ''' its 44 columns is tagged with this dataset name.
    ''' </summary>
    Public Const ZENVIVIA_CMI As String = "WSO_CREDITOR_MATCHED_ITEMS"
    ''' <summary>
    ''' Passed as the second argument to every call in LoadFixedAssetBalances, so each of its 30
    ''' columns is tagged with this dataset name.
    ''' </summary>
    Public Const ZENVIVIA_FAB As String = "WSO_FIXED_ASSETS_BALANCES"

    ''' <summary>
    ''' Makes one LoadItem call per column. The positional arguments are, in order: identifier,
    ''' dataset name, caption, field name, an empty string, data type, format, alignment, an empty
    ''' string, a number, False, a lookup type, four flags and a final True. The identifiers are not
    ''' in ascending order, so the order of the calls does not follow the numbering.
    ''' </summary>
    Private Sub LoadFixedAssetBalances()

        ' The only fixed asset column that uses the company lookup; the Company Name column below
        ' takes no lookup.
        LoadItem(ZENVIVIA_1001, ZENVIVIA_FAB, "Company Number", "COMPANY_NUMBER", "", DataTypes.flexDTString, "000", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtCompany, False, False, False, False, True)
        LoadItem(1002, ZENVIVIA_FAB, "Company Name", "COMPANY_NAME", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' Its identifier comes well outside the 1001–1002 run before it, which shows that
        ' identifiers here are not allocated in the order the columns are listed.
        LoadItem(1112, ZENVIVIA_FAB, "Capital Project Number", "CAPITAL_PROJECT_NUMBER", "", DataTypes.flexDTString, "0000000", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' Each coded column in this list that has a lookup is followed by a title or description
        ' column with ddtNone, so only the code column gets the list.
        LoadItem(1279, ZENVIVIA_FAB, "Fixed Assets Ledger", "FIXED_ASSETS_LEDGER", "", DataTypes.flexDTString, "000", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtFALedger, False, False, False, False, True)
        LoadItem(1280, ZENVIVIA_FAB, "Fixed Assets Ledger Title", "FIXED_ASSETS_LEDGER_TITLE", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1281, ZENVIVIA_FAB, "Assets Type", "ASSETS_TYPE", "", DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtAssetType, False, False, False, False, True)
        LoadItem(1282, ZENVIVIA_FAB, "Assets Type Title Description", "ASSETS_TYPE_DESCRIPTION", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' The Location Code identifier, 1283, continues the 1279–1282 run, but its description
        ' column below is numbered 1163.
        LoadItem(1283, ZENVIVIA_FAB, "Location Code", "LOCATION_CODE", "", DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtLocation, False, False, False, False, True)
        LoadItem(1163, ZENVIVIA_FAB, "Location Description", "LOCATION_DESCRIPTION", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(ZENVIVIA_1096, ZENVIVIA_FAB, "Cost Centre", "COST_CENTRE", "", DataTypes.flexDTString, "00000", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1097, ZENVIVIA_FAB, "Cost Centre Title", "COST_CENTRE_TITLE", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1103, ZENVIVIA_FAB, "Fixed Asset Number", "FIXED_ASSET_NUMBER", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1158, ZENVIVIA_FAB, "Fixed Asset Description", "FIXED_ASSET_DESCRIPTION", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' One of only two calls in this procedure that set the first of the four flags after the
        ' lookup type to True. The other is the method description column below.
        LoadItem(1060, ZENVIVIA_FAB, "Fixed Asset Status", "FIXED_ASSET_STATUS", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtStatus, True, False, False, False, True)
        LoadItem(1114, ZENVIVIA_FAB, "Date Acquired", "DATE_ACQUIRED", "", DataTypes.flexDTDate, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1160, ZENVIVIA_FAB, "Serial Number", "SERIAL_NUMBER", "", DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' Method code and description both pass ddtDepnMeth, but only the description passes True
        ' in the first flag after the lookup type, so the two calls are configured differently for
        ' the same list.
        LoadItem(1118, ZENVIVIA_FAB, "Channel a: Method", "DEPN_METHOD_A", "", DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtDepnMeth, False, False, False, False, True)
        LoadItem(1278, ZENVIVIA_FAB, "Channel a: Method Description", "DEPN_METHOD_DESC_A", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtDepnMeth, True, False, False, False, True)
        ' This call and the next are the only ones in the file that pass 7 rather than 0 in the
        ' tenth argument.
        LoadItem(1125, ZENVIVIA_FAB, "Channel a: Life", "ASSET_LIFE_A", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 7, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' The percentage is typed as currency and uses the currency format, so 12.5 shows as 12.50
        ' with no percent sign, and a negative rate appears in parentheses.
        LoadItem(1119, ZENVIVIA_FAB, "Channel a: Percentage", "DEPN_PERCENTAGE_A", "", DataTypes.flexDTCurrency, DefaultCurrencyFormat, TextAlignEnum.RightCenter, "", 7, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1123, ZENVIVIA_FAB, "Channel a: Start Date", "DEPN_START_DATE_A", "", DataTypes.flexDTDate, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1124, ZENVIVIA_FAB, "Channel a: End Date", "DEPN_END_DATE_A", "", DataTypes.flexDTDate, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' The captions here and on the next line carry the Channel a prefix, but their field names
        ' have no _A suffix, unlike the other channel columns. The 0.000000 format is passed on a
        ' string column, the same as the creditor account columns.
        LoadItem(1321, ZENVIVIA_FAB, "Channel a: Asset Cost Account", "ASSET_COST_ACCOUNT", "", DataTypes.flexDTString, "0.000000", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1322, ZENVIVIA_FAB, "Channel a: Cum.Depn Account", "BALANCE_SHEET_DEP_ACCOUNT", "", DataTypes.flexDTString, "0.000000", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' The currency columns from here to the last depreciation amount pass an empty format
        ' string. The creditor amount columns pass DefaultCurrencyFormat instead, so any change to
        ' the currency display has to be made in both styles of call.
        LoadItem(1116, ZENVIVIA_FAB, "Total Cost", "TOTAL_COST", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' The caption has no channel prefix, yet the field is the _A variant; the same holds for
        ' the three depreciation amounts below.
        LoadItem(1117, ZENVIVIA_FAB, "Net Book Value", "NET_BOOK_VALUE_A", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1164, ZENVIVIA_FAB, "Depreciation: Cumulative", "CUMULATIVE_DEPN_A", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' The last-year and this-year depreciation fields differ only in their _LY and _TY
        ' suffixes, and their identifiers run in the reverse order to the calls (1122, then 1121,
        ' then 1120).
        LoadItem(1122, ZENVIVIA_FAB, "Depreciation: Last Year", "DEPN_YTD_A_LY", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1121, ZENVIVIA_FAB, "Depreciation: This Year To Date", "DEPN_YTD_A_TY", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1120, ZENVIVIA_FAB, "Date Last Depreciated", "DEPN_DATE_A", "", DataTypes.flexDTDate, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
    End Sub

    ''' <summary>
    ''' Builds the creditor matched-items column list with the same argument layout as the fixed
    ''' asset list. The columns come in blocks: account header, payment details, reporting codes,
    ''' the matched entry (_L fields), discount, the matching entry (_R fields) and the match audit
    ''' columns. Company Number and Company Name reuse the same identifiers and field names as the
    ''' fixed asset list, paired here with the other dataset name.
    ''' </summary>
    Private Sub LoadCreditorAccountMatchedItems()
        LoadItem(ZENVIVIA_1001, ZENVIVIA_CMI, "Company Number", "COMPANY_NUMBER", "", DataTypes.flexDTString, "000", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtCompany, False, False, False, False, True)
        LoadItem(1002, ZENVIVIA_CMI, "Company Name", "COMPANY_NAME", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' Uses the creditor ledger lookup, which differs from the fixed asset list, where the
        ' ledger column uses ddtFALedger.
        LoadItem(1003, ZENVIVIA_CMI, "Ledger Number", "LEDGER_NUMBER", "", DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtLedgNumCred, False, False, False, False, True)
        LoadItem(ZENVIVIA_1004, ZENVIVIA_CMI, "Account Number", "ACCOUNT_NUMBER", "", DataTypes.flexDTString, "0.000000", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1005, ZENVIVIA_CMI, "Account Name", "ACCOUNT_NAME", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' Shares ddtStatus and the True first flag with the fixed asset status column, so both
        ' status columns are set up the same way.
        LoadItem(1309, ZENVIVIA_CMI, "Account Status", "ACCOUNT_STATUS", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtStatus, True, False, False, False, True)

        LoadItem(1006, ZENVIVIA_CMI, "Country Code", "COUNTRY_CODE", "", DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtCountry, False, False, False, False, True)
        ' The related account and the payee account below use the same 0.000000 format as Account
        ' Number, which keeps all three account columns consistent.
        LoadItem(1248, ZENVIVIA_CMI, "Related Account Number", "RELATED_ACCOUNT", "", DataTypes.flexDTString, "0.000000", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1253, ZENVIVIA_CMI, "Related Account Name", "RELATED_ACCOUNT_NAME", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1007, ZENVIVIA_CMI, "Payment Terms Code", "PAYMENT_TERMS_CODE", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtPayTerCod, False, False, False, False, True)
        LoadItem(1008, ZENVIVIA_CMI, "Payment Terms", "PAYMENT_TERMS_NAME", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' The only payment column that sets the first flag after the lookup type to True. Payment
        ' Terms Code uses ddtPayTerCod with False.
        LoadItem(1041, ZENVIVIA_CMI, "Auto Payment Method", "PAYMENT_METHOD", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtPayMeth, True, False, False, False, True)
        LoadItem(1042, ZENVIVIA_CMI, "Payee Account", "PAY_TO_ACCOUNT", "", DataTypes.flexDTString, "0.000000", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

        LoadItem(1011, ZENVIVIA_CMI, "Reporting Code", "REPORTING_CODE", "", DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtRepCode, False, False, False, False, True)
        LoadItem(1012, ZENVIVIA_CMI, "Administration Code", "ADMINISTRATION_CODE", "", DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtAdminCode, False, False, False, False, True)
        ' Selector A and Selector B each have their own lookup type, so their lists can differ.
        LoadItem(1013, ZENVIVIA_CMI, "Selector A", "SELECTOR_A", "", DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtSelectA, False, False, False, False, True)
        LoadItem(1014, ZENVIVIA_CMI, "Selector B", "SELECTOR_B", "", DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtSelectB, False, False, False, False, True)

        ' Fields with the _L suffix describe the matched entry, in a block numbered 1410 to 1425.
        ' The block of _R fields below runs on from 1426 to 1434.
        LoadItem(1410, ZENVIVIA_CMI, "Matched: Voucher Group", "VOUCHER_GROUP_L", "", DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' The voucher number on both sides passes the six-zero format, while the voucher group
        ' next to it passes none.
        LoadItem(1411, ZENVIVIA_CMI, "Matched: Voucher Number", "VOUCHER_NUMBER_L", "", DataTypes.flexDTString, "000000", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1412, ZENVIVIA_CMI, "Matched: Voucher Date", "VOUCHER_DATE_L", "", DataTypes.flexDTDate, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1413, ZENVIVIA_CMI, "Matched: Book Date", "BOOK_DATE_L", "", DataTypes.flexDTDate, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1414, ZENVIVIA_CMI, "Matched: Due Date", "DUE_DATE_L", "", DataTypes.flexDTDate, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1415, ZENVIVIA_CMI, "Matched: Text", "TEXT_L", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1416, ZENVIVIA_CMI, "Matched: Reference", "REFERENCE_L", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1417, ZENVIVIA_CMI, "Matched: Currency", "CURRENCY_SYMBOL_L", "", DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtCurrency, False, False, False, False, True)
        ' The matched side gives debit and credit before and after matching, four columns in all.
        ' The matching side below gives only Total Debit and Total Credit, so the two blocks do
        ' not line up column for column.
        LoadItem(1418, ZENVIVIA_CMI, "Matched: Debit (Before)", "DEBIT_BEFORE", "", DataTypes.flexDTCurrency, DefaultCurrencyFormat, TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1419, ZENVIVIA_CMI, "Matched: Debit (After)", "DEBIT_AFTER", "", DataTypes.flexDTCurrency, DefaultCurrencyFormat, TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1420, ZENVIVIA_CMI, "Matched: Credit (Before)", "CREDIT_BEFORE", "", DataTypes.flexDTCurrency, DefaultCurrencyFormat, TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1421, ZENVIVIA_CMI, "Matched: Credit (After)", "CREDIT_AFTER", "", DataTypes.flexDTCurrency, DefaultCurrencyFormat, TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

        ' Typed as currency with the currency format, like the fixed asset depreciation
        ' percentage, so a 2.5 percent discount shows as 2.50.
        LoadItem(1422, ZENVIVIA_CMI, "Potential Discount %", "DISC_PERCENT_L", "", DataTypes.flexDTCurrency, DefaultCurrencyFormat, TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1423, ZENVIVIA_CMI, "Potential Discount", "DISC_AMOUNT_L", "", DataTypes.flexDTCurrency, DefaultCurrencyFormat, TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' The discount columns keep the _L suffix on three of their fields, while Discount Taken
        ' uses DISC_APPLIED without one.
        LoadItem(1424, ZENVIVIA_CMI, "Discount Date", "DISC_DATE_L", "", DataTypes.flexDTDate, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1425, ZENVIVIA_CMI, "Discount Taken", "DISC_APPLIED", "", DataTypes.flexDTCurrency, DefaultCurrencyFormat, TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

        ' Mirrors the matched block through Currency with _R fields, using the same types,
        ' formats, alignments and ddtCurrency lookup, so a change to one side usually needs the
        ' same change on the other.
        LoadItem(1426, ZENVIVIA_CMI, "Matching: Voucher Group", "VOUCHER_GROUP_R", "", DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1427, ZENVIVIA_CMI, "Matching: Voucher Number", "VOUCHER_NUMBER_R", "", DataTypes.flexDTString, "000000", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1428, ZENVIVIA_CMI, "Matching: Voucher Date", "VOUCHER_DATE_R", "", DataTypes.flexDTDate, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1429, ZENVIVIA_CMI, "Matching: Book Date", "BOOK_DATE_R", "", DataTypes.flexDTDate, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1430, ZENVIVIA_CMI, "Matching: Text", "TEXT_R", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1431, ZENVIVIA_CMI, "Matching: Reference", "REFERENCE_R", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1432, ZENVIVIA_CMI, "Matching: Currency", "CURRENCY_SYMBOL_R", "", DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtCurrency, False, False, False, False, True)
        LoadItem(1433, ZENVIVIA_CMI, "Matching: Total Debit", "TOTAL_DEBIT", "", DataTypes.flexDTCurrency, DefaultCurrencyFormat, TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1434, ZENVIVIA_CMI, "Matching: Total Credit", "TOTAL_CREDIT", "", DataTypes.flexDTCurrency, DefaultCurrencyFormat, TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' The two audit columns run in descending identifier order (1401, then 1400) and sit
        ' outside the 1410–1434 range used by the matched and matching blocks.
        LoadItem(1401, ZENVIVIA_CMI, "Match User", "MATCH_USER", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' The caption says Date/Time, but the column is typed flexDTDate with an empty format, the
        ' same as the plain date columns above.
        LoadItem(1400, ZENVIVIA_CMI, "Match Date/Time", "MPH_MATCH_DATE_TIME", "", DataTypes.flexDTDate, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
    End Sub

End Class
