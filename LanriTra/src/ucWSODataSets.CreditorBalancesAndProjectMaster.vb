Partial Public Class ucWSODataSets
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Load Creditor Account Balances Data
    ''' </summary>
    Private Sub LoadCreditorAccountBalances()

        ' Each call registers one selectable column for the FMA_CBA set. The arguments are
        ' positional: identifier, data set, caption, field, an optional string, grid data type,
        ' format, and then an integer. That integer is 1 for free text, 4 for codes and dates and
        ' 7 for amounts in all three methods. After it come optional slots, with the drop-down
        ' type in the twelfth, and a final Boolean. Read as a .NET custom numeric format, "000"
        ' pads to three digits, so company 7 shows as 007.
        LoadItem(FMA_1001, FMA_CBA, "Company Number", "COMPANY_NUMBER", "", DataTypes.flexDTString, "000", 4, , , , clsWSOCombos.DropDownTypes.ddtCompany, , , , , True)
        ' Name columns pair with the code column before them, pass no drop-down and use 1 rather
        ' than 4.
        LoadItem(1002, FMA_CBA, "Company Name", "COMPANY_NAME", , DataTypes.flexDTString, , 1, , , , , , , , , True)
        ' Both creditor sets list ledgers through the creditor drop-down ddtLedgNumCred.
        LoadItem(1003, FMA_CBA, "Ledger Number", "LEDGER_NUMBER", , DataTypes.flexDTString, , 4, , , , clsWSOCombos.DropDownTypes.ddtLedgNumCred, , , , , True)
        ' Account numbers are typed as strings but carry "0.000000". As a numeric format it would
        ' show 12.5 as 12.500000. The related-account and pay-to columns reuse it, so all account
        ' columns match.
        LoadItem(FMA_1004, FMA_CBA, "Account Number", "ACCOUNT_NUMBER", , DataTypes.flexDTString, "0.000000", 4, , , , , , , , , True)
        LoadItem(1005, FMA_CBA, "Account Name", "ACCOUNT_NAME", "", DataTypes.flexDTString, , 1, , , , , , , , , True)
        ' The thirteenth argument is True only on columns whose drop-down is ddtStatus or
        ' ddtPayMeth, in every method. Keep the two together when copying a line.
        LoadItem(1309, FMA_CBA, "Account Status", "ACCOUNT_STATUS", , DataTypes.flexDTString, , 1, , , , clsWSOCombos.DropDownTypes.ddtStatus, True, , , , True)
        LoadItem(1006, FMA_CBA, "Country Code", "COUNTRY_CODE", , DataTypes.flexDTString, , 4, , , , clsWSOCombos.DropDownTypes.ddtCountry, , , , , True)
        ' This set uses ddtAnyCurrency, while every currency column in the invoice set uses
        ' ddtCurrency.
        LoadItem(1289, FMA_CBA, "Currency Symbol", "CURRENCY_SYMBOL", , DataTypes.flexDTString, , 4, , , , clsWSOCombos.DropDownTypes.ddtAnyCurrency, , , , , True)
        LoadItem(1248, FMA_CBA, "Related Account", "RELATED_ACCOUNT", , DataTypes.flexDTString, "0.000000", 4, , , , , , , , , True)
        LoadItem(1253, FMA_CBA, "Related Account Name", "RELATED_ACCOUNT_NAME", "", DataTypes.flexDTString, , 1, , , , , , , , , True)
        LoadItem(1041, FMA_CBA, "Auto Payment Method", "PAYMENT_METHOD", , DataTypes.flexDTString, , 1, , , , clsWSOCombos.DropDownTypes.ddtPayMeth, True, , , , True)
        LoadItem(1079, FMA_CBA, "Pay To Account", "PAY_TO_ACCOUNT", , DataTypes.flexDTString, "0.000000", 4, , , , , , , , , True)
        LoadItem(1011, FMA_CBA, "Reporting Code", "REPORTING_CODE", , DataTypes.flexDTString, , 4, , , , clsWSOCombos.DropDownTypes.ddtRepCode, , , , , True)
        LoadItem(1012, FMA_CBA, "Administration Code", "ADMINISTRATION_CODE", , DataTypes.flexDTString, , 4, , , , clsWSOCombos.DropDownTypes.ddtAdminCode, , , , , True)
        LoadItem(1013, FMA_CBA, "Selector A", "SELECTOR_A", , DataTypes.flexDTString, , 4, , , , clsWSOCombos.DropDownTypes.ddtSelectA, , , , , True)
        LoadItem(1014, FMA_CBA, "Selector B", "SELECTOR_B", , DataTypes.flexDTString, , 4, , , , clsWSOCombos.DropDownTypes.ddtSelectB, , , , , True)
        ' Every balance column from here down sets the fourteenth argument to True. No amount
        ' column in the invoice set sets it, so copying a line between the two methods changes
        ' that flag.
        LoadItem(1043, FMA_CBA, "Account Balance", "ACCOUNT_BALANCE", , DataTypes.flexDTCurrency, , 7, , , , , , True, , , True)
        LoadItem(1044, FMA_CBA, "Opening Balance Last Year", "OPENING_BALANCE_LAST_YEAR", , DataTypes.flexDTCurrency, , 7, , , , , , True, , , True)
        LoadItem(1045, FMA_CBA, "Total Debits Last Year", "DEBIT_LAST_YEAR", , DataTypes.flexDTCurrency, , 7, , , , , , True, , , True)
        LoadItem(1046, FMA_CBA, "Total Credits Last Year", "CREDIT_LAST_YEAR", , DataTypes.flexDTCurrency, , 7, , , , , , True, , , True)
        LoadItem(1047, FMA_CBA, "Opening Balance This Year", "OPENING_BALANCE_THIS_YEAR", , DataTypes.flexDTCurrency, , 7, , , , , , True, , , True)
        LoadItem(1048, FMA_CBA, "Closed Period Debits This Year", "CLOSED_PERIOD_DEBIT_THIS_YEAR", , DataTypes.flexDTCurrency, , 7, , , , , , True, , , True)
        LoadItem(1049, FMA_CBA, "Closed Period Credits This Year", "CLOSED_PERIOD_CREDIT_THIS_YEAR", , DataTypes.flexDTCurrency, , 7, , , , , , True, , , True)
        LoadItem(1050, FMA_CBA, "Open Period Debits This Year", "OPEN_PERIOD_DEBIT_THIS_YEAR", , DataTypes.flexDTCurrency, , 7, , , , , , True, , , True)
        LoadItem(1051, FMA_CBA, "Open Period Credits This Year", "OPEN_PERIOD_CREDIT_THIS_YEAR", , DataTypes.flexDTCurrency, , 7, , , , , , True, , , True)

    End Sub

    ''' <summary>
    ''' Load WSO_CREDITOR_UNAPPROVED_ITEM Data
    ''' </summary>
    Private Sub LoadCreditorUnapprovedInvoices()

        ' The first seven columns repeat the balance set's identifiers, captions and fields under
        ' FMA_CUI. A column therefore keeps one identifier across data sets, and changing it in
        ' one method alone makes the sets disagree.
        LoadItem(FMA_1001, FMA_CUI, "Company Number", "COMPANY_NUMBER", "", DataTypes.flexDTString, "000", 4, , , , clsWSOCombos.DropDownTypes.ddtCompany, , , , , True)
        LoadItem(1002, FMA_CUI, "Company Name", "COMPANY_NAME", , DataTypes.flexDTString, , 1, , , , , , , , , True)
        LoadItem(1003, FMA_CUI, "Ledger Number", "LEDGER_NUMBER", , DataTypes.flexDTString, , 4, , , , clsWSOCombos.DropDownTypes.ddtLedgNumCred, , , , , True)
        LoadItem(FMA_1004, FMA_CUI, "Account Number", "ACCOUNT_NUMBER", , DataTypes.flexDTString, "0.000000", 4, , , , , , , , , True)
        LoadItem(1005, FMA_CUI, "Account Name", "ACCOUNT_NAME", , DataTypes.flexDTString, , 1, , , , , , , , , True)
        LoadItem(1309, FMA_CUI, "Account Status", "ACCOUNT_STATUS", , DataTypes.flexDTString, , 1, , , , clsWSOCombos.DropDownTypes.ddtStatus, True, , , , True)
        LoadItem(1006, FMA_CUI, "Country Code", "COUNTRY_CODE", , DataTypes.flexDTString, , 4, , , , clsWSOCombos.DropDownTypes.ddtCountry, , , , , True)

        LoadItem(1248, FMA_CUI, "Related Account", "RELATED_ACCOUNT", , DataTypes.flexDTString, "0.000000", 4, , , , , , , , , True)
        LoadItem(1253, FMA_CUI, "Related Account Name", "RELATED_ACCOUNT_NAME", "", DataTypes.flexDTString, , 1, , , , , , , , , True)

        ' The approvers come as ten code and name pairs numbered 1461 to 1470. The code always
        ' takes the odd identifier and the name the next even one. None of them has a drop-down.
        LoadItem(1461, FMA_CUI, "Approver 1", "APPROVER_1", "", DataTypes.flexDTString, , 1, , , , , , , , , True)
        LoadItem(1462, FMA_CUI, "Approver 1 Name", "APPROVER_NAME_1", "", DataTypes.flexDTString, , 1, , , , , , , , , True)
        LoadItem(1463, FMA_CUI, "Approver 2", "APPROVER_2", "", DataTypes.flexDTString, , 1, , , , , , , , , True)
        LoadItem(1464, FMA_CUI, "Approver 2 Name", "APPROVER_NAME_2", "", DataTypes.flexDTString, , 1, , , , , , , , , True)
        LoadItem(1465, FMA_CUI, "Approver 3", "APPROVER_3", "", DataTypes.flexDTString, , 1, , , , , , , , , True)
        LoadItem(1466, FMA_CUI, "Approver 3 Name", "APPROVER_NAME_3", "", DataTypes.flexDTString, , 1, , , , , , , , , True)
        LoadItem(1467, FMA_CUI, "Approver 4", "APPROVER_4", "", DataTypes.flexDTString, , 1, , , , , , , , , True)
        LoadItem(1468, FMA_CUI, "Approver 4 Name", "APPROVER_NAME_4", "", DataTypes.flexDTString, , 1, , , , , , , , , True)
        LoadItem(1469, FMA_CUI, "Approver 5", "APPROVER_5", "", DataTypes.flexDTString, , 1, , , , , , , , , True)
        LoadItem(1470, FMA_CUI, "Approver 5 Name", "APPROVER_NAME_5", "", DataTypes.flexDTString, , 1, , , , , , , , , True)


        ' The payment-terms code has a drop-down but uses 1, unlike the other coded columns, which
        ' use 4.
        LoadItem(1007, FMA_CUI, "Payment Terms Code", "PAYMENT_TERMS_CODE", "", DataTypes.flexDTString, , 1, , , , clsWSOCombos.DropDownTypes.ddtPayTerCod, , , , , True)
        LoadItem(1008, FMA_CUI, "Payment Terms Name", "PAYMENT_TERMS_NAME", "", DataTypes.flexDTString, , 1, , , , , , , , , True)
        LoadItem(1041, FMA_CUI, "Auto Payment Method", "PAYMENT_METHOD", , DataTypes.flexDTString, , 1, , , , clsWSOCombos.DropDownTypes.ddtPayMeth, True, , , , True)
        ' This line shares identifier 1079 and field PAY_TO_ACCOUNT with the balance set's "Pay To
        ' Account" but has a different caption.
        LoadItem(1079, FMA_CUI, "Payee Account", "PAY_TO_ACCOUNT", , DataTypes.flexDTString, "0.000000", 4, , , , , , , , , True)
        LoadItem(1011, FMA_CUI, "Reporting Code", "REPORTING_CODE", , DataTypes.flexDTString, , 4, , , , clsWSOCombos.DropDownTypes.ddtRepCode, , , , , True)
        LoadItem(1012, FMA_CUI, "Administration Code", "ADMINISTRATION_CODE", , DataTypes.flexDTString, , 4, , , , clsWSOCombos.DropDownTypes.ddtAdminCode, , , , , True)
        LoadItem(1013, FMA_CUI, "Selector A", "SELECTOR_A", , DataTypes.flexDTString, , 4, , , , clsWSOCombos.DropDownTypes.ddtSelectA, , , , , True)
        LoadItem(1014, FMA_CUI, "Selector B", "SELECTOR_B", , DataTypes.flexDTString, , 4, , , , clsWSOCombos.DropDownTypes.ddtSelectB, , , , , True)
        LoadItem(1084, FMA_CUI, "Date Received", "BOOK_DATE", , DataTypes.flexDTDate, , 4, , , , , , , , , True)
        LoadItem(1086, FMA_CUI, "Registration Comment", "COMMENTS", , DataTypes.flexDTString, , 1, , , , , , , , , True)
        LoadItem(1015, FMA_CUI, "Voucher Group", "VOUCHER_GROUP", , DataTypes.flexDTString, , 4, , , , , , , , , True)
        LoadItem(1016, FMA_CUI, "Voucher Group Description", "VOUCHER_GROUP_DESC", , DataTypes.flexDTString, , 1, , , , , , , , , True)
        ' "000000" pads voucher numbers to six digits, so 42 shows as 000042.
        LoadItem(1017, FMA_CUI, "Voucher Number", "VOUCHER_NUMBER", , DataTypes.flexDTString, "000000", 4, , , , , , , , , True)
        LoadItem(1018, FMA_CUI, "Voucher Date", "VOUCHER_DATE", , DataTypes.flexDTDate, , 4, , , , , , , , , True)
        LoadItem(1020, FMA_CUI, "Text", "TEXT", , DataTypes.flexDTString, , 1, , , , , , , , , True)
        LoadItem(1502, FMA_CUI, "FMA User", "USER_ID", , DataTypes.flexDTString, , 1, , , , clsWSOCombos.DropDownTypes.ddtUserId, , , , , True)
        LoadItem(1021, FMA_CUI, "Reference", "REFERENCE", , DataTypes.flexDTString, , 1, , , , , , , , , True)
        ' Home and actual currency symbols both read CURRENCY_SYMBOL. They differ only in
        ' identifier (1311 and 1025) and caption.
        LoadItem(1311, FMA_CUI, "Home Currency Symbol", "CURRENCY_SYMBOL", , DataTypes.flexDTString, , 4, , , , clsWSOCombos.DropDownTypes.ddtCurrency, , , , , True)
        ' Home-currency amounts pass no format, while the "(Currency)" amounts below pass
        ' DefaultCurrencyFormat.
        LoadItem(1023, FMA_CUI, "Debit Amount(Home)", "DEBIT_AMOUNT", , DataTypes.flexDTCurrency, , 7, , , , , , , , , True)
        LoadItem(1024, FMA_CUI, "Credit Amount(Home)", "CREDIT_AMOUNT", , DataTypes.flexDTCurrency, , 7, , , , , , , , , True)
        LoadItem(1324, FMA_CUI, "Debit Amount - Net", "DEBIT_AMOUNT_NET", , DataTypes.flexDTCurrency, , 7, , , , , , , , , True)
        LoadItem(1325, FMA_CUI, "Credit Amount - Net", "CREDIT_AMOUNT_NET", , DataTypes.flexDTCurrency, , 7, , , , , , , , , True)
        LoadItem(1025, FMA_CUI, "Actual Currency Symbol", "CURRENCY_SYMBOL", , DataTypes.flexDTString, , 4, , , , clsWSOCombos.DropDownTypes.ddtCurrency, , , , , True)
        LoadItem(1026, FMA_CUI, "Debit Amount (Currency)", "CURR_DEBIT_AMOUNT", , DataTypes.flexDTCurrency, DefaultCurrencyFormat, 7, , , , , , , , , True)
        LoadItem(1027, FMA_CUI, "Credit Amount (Currency)", "CURR_CREDIT_AMOUNT", , DataTypes.flexDTCurrency, DefaultCurrencyFormat, 7, , , , , , , , , True)
        LoadItem(1326, FMA_CUI, "Debit Amount (Currency) - Net", "CURR_DEBIT_AMOUNT_NET", , DataTypes.flexDTCurrency, DefaultCurrencyFormat, 7, , , , , , , , , True)
        LoadItem(1327, FMA_CUI, "Credit Amount (Currency)- Net", "CURR_CREDIT_AMOUNT_NET", , DataTypes.flexDTCurrency, DefaultCurrencyFormat, 7, , , , , , , , , True)
        ' Day counts are flexDTDecimal with no format and use 1, unlike the amount columns, which
        ' use 7.
        LoadItem(1028, FMA_CUI, "Aged Days", "AGED_DAYS", , DataTypes.flexDTDecimal, , 1, , , , , , , , , True)
        LoadItem(1029, FMA_CUI, "Overdue Days", "OVERDUE_DAYS", , DataTypes.flexDTDecimal, , 1, , , , , , , , , True)
        LoadItem(1032, FMA_CUI, "Due Date", "DUE_DATE", , DataTypes.flexDTDate, , 4, , , , , , , , , True)
        ' Discount % is typed and formatted like the currency amounts, not as a decimal.
        LoadItem(1033, FMA_CUI, "Discount %", "DISC_PERCENT", , DataTypes.flexDTCurrency, DefaultCurrencyFormat, 7, , , , , , , , , True)
        LoadItem(1034, FMA_CUI, "Discount Currency Symbol", "DISC_CURRENCY_SYMBOL", , DataTypes.flexDTString, , 4, , , , clsWSOCombos.DropDownTypes.ddtCurrency, , , , , True)
        LoadItem(1035, FMA_CUI, "Discount Amount (Currency)", "DISC_AMOUNT", , DataTypes.flexDTCurrency, DefaultCurrencyFormat, 7, , , , , , , , , True)
        LoadItem(1036, FMA_CUI, "Discount Date", "DISC_DATE", , DataTypes.flexDTDate, , 4, , , , , , , , , True)
        ' "00" pads tax types to two digits, so 5 shows as 05.
        LoadItem(1037, FMA_CUI, "Tax Type", "VAT_TYPE", , DataTypes.flexDTString, "00", 4, , , , clsWSOCombos.DropDownTypes.ddtTaxType, , , , , True)
        LoadItem(1323, FMA_CUI, "Tax Type Description", "VAT_TYPE_NAME", "", DataTypes.flexDTString, , 1, , , , , , , , , True)

    End Sub

    ''' <summary>
    ''' Load WSO_PROJECT_MASTER Data
    ''' </summary>
    Private Sub LoadProjectMasterData()

        ' Project data reuses the company code and name pair. It then pads the project code with
        ' "0000000" to seven digits, so 123 shows as 0000123.
        LoadItem(FMA_1001, FMA_PJM, "Company Number", "COMPANY_NUMBER", "", DataTypes.flexDTString, "000", 4, , , , clsWSOCombos.DropDownTypes.ddtCompany, , , , , True)
        LoadItem(1002, FMA_PJM, "Company Name", "COMPANY_NAME", , DataTypes.flexDTString, , 1, , , , , , , , , True)
        LoadItem(FMA_1087, FMA_PJM, "Project", "PROJECT_CODE", , DataTypes.flexDTString, "0000000", 4, , , , , , , , , True)
        LoadItem(1088, FMA_PJM, "Project Title", "PROJECT_TITLE", , DataTypes.flexDTString, , 1, , , , , , , , , True)
        LoadItem(1095, FMA_PJM, "Project Status", "PROJECT_STATUS", , DataTypes.flexDTString, , 1, , , , clsWSOCombos.DropDownTypes.ddtStatus, True, , , , True)
        ' The fifteenth argument is True only on the two business-unit columns, THIS_YEAR and the
        ' three BCU percentage columns. No other call in the file sets it.
        LoadItem(1277, FMA_PJM, "Business Management Unit", "BMU_UNIT", , DataTypes.flexDTString, , 4, , , , clsWSOCombos.DropDownTypes.ddtBMU, , , True, , True)
        LoadItem(1274, FMA_PJM, "Business Coordination Unit", "BCU_UNIT", , DataTypes.flexDTString, , 4, , , , clsWSOCombos.DropDownTypes.ddtBCU, , , True, , True)
        ' This is the only call whose final argument is False, and its caption is "N/A". It still
        ' passes the ddtBCUYear drop-down and the two-digit "00" format, which shows 3 as 03.
        LoadItem(1275, FMA_PJM, "N/A", "THIS_YEAR", , DataTypes.flexDTString, "00", 4, , , , clsWSOCombos.DropDownTypes.ddtBCUYear, , , True, , False)
        ' BCU percentages are decimals shown to three places, so 12.5 shows as 12.500. They leave
        ' the drop-down slot empty, and the three lines differ only in identifier, caption and
        ' field.
        LoadItem(1497, FMA_PJM, "BCU % FY", "BCU_PERCENT_THIS_YEAR", , DataTypes.flexDTDecimal, "0.000", 7, , , , , , , True, , True)
        LoadItem(1498, FMA_PJM, "BCU % FY-1", "BCU_PERCENT_LAST_YEAR", , DataTypes.flexDTDecimal, "0.000", 7, , , , , , , True, , True)
        LoadItem(1499, FMA_PJM, "BCU % FY-2", "BCU_PERCENT_PREV_YEAR", , DataTypes.flexDTDecimal, "0.000", 7, , , , , , , True, , True)

    End Sub

End Class
