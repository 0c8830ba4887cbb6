Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List

Partial Public Class ucWSODataSets
	Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Each call passes an id, the command the column belongs to, a caption and a database column
    ''' name. Later arguments are positional, so empty commas skip optional parameters. In order,
    ''' these are a string, a data type, a display format and an alignment, then three skipped
    ''' slots, a drop-down type and a trailing True on some rows.
    ''' </summary>
    Private Sub LoadCreditorAccountMasterData()


        ' Only the company-number rows pass the fifth and sixth arguments explicitly, as an empty
        ' string and flexDTString. The same call appears at the top of the open-item list.
        LoadItem(FMA_1001, FMA_CMD, "Company Number", "COMPANY_NUMBER", "", DataTypes.flexDTString, "000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtCompany)
        LoadItem(1002, FMA_CMD, "Company Name", "COMPANY_NAME")
        ' The ledger column uses id 1052 here but 1003 in the open-item list, with the same column
        ' name and drop-down. Status, payee account, reporting code and administration code also
        ' differ between the lists, so an id cannot be matched to a column name without its
        ' command.
        LoadItem(1052, FMA_CMD, "Ledger Number", "LEDGER_NUMBER", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtLedgNumCred)
        ' With the "0.000000" format, a number shows at least one integer digit and exactly six
        ' decimals, so 12.5 displays as "12.500000".
        LoadItem(FMA_1004, FMA_CMD, "Account Number", "ACCOUNT_NUMBER", , , "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1005, FMA_CMD, "Account Name", "ACCOUNT_NAME")
        ' The trailing True is passed only on the status, payment-method and open-match-flag rows.
        LoadItem(1224, FMA_CMD, "Account Status", "ACCOUNT_STATUS", , , , , , , , clsWSOCombos.DropDownTypes.ddtStatus, True)
        LoadItem(1290, FMA_CMD, "Name & Address Line 1", "CREDITOR_NAME")
        LoadItem(1291, FMA_CMD, "Name & Address Line 2", "ADDRESS_LINE_1")
        LoadItem(1292, FMA_CMD, "Name & Address Line 3", "ADDRESS_LINE_2")
        LoadItem(1293, FMA_CMD, "Name & Address Line 4", "ADDRESS_LINE_3")
        LoadItem(1294, FMA_CMD, "Name & Address Line 5", "ADDRESS_LINE_4")
        LoadItem(1058, FMA_CMD, "Postcode", "POSTCODE")
        LoadItem(1006, FMA_CMD, "Country Code", "COUNTRY_CODE", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtCountry)
        ' This currency column uses the ddtAnyCurrency drop-down. The currency columns in the
        ' open-item list use ddtCurrency instead.
        LoadItem(1289, FMA_CMD, "Currency", "CURRENCY_SYMBOL", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtAnyCurrency)
        LoadItem(1288, FMA_CMD, "Language", "LANGUAGE_CODE", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtLanguage)
        ' This row passes a format but no alignment. The open-item version of the same column also
        ' passes CenterCenter.
        LoadItem(1248, FMA_CMD, "Related Account", "RELATED_ACCOUNT", , , "0.000000")
        LoadItem(1253, FMA_CMD, "Related Account Name", "RELATED_ACCOUNT_NAME")
        ' Id 1037 maps to TAX_TYPE here and to VAT_TYPE in the open-item list. Id 1323 likewise
        ' maps to TAX_TYPE_NAME here and to VAT_TYPE_NAME there, so one id can carry different
        ' column names per command.
        LoadItem(1037, FMA_CMD, "Tax Type", "TAX_TYPE", , , "00", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtTaxType)
        LoadItem(1323, FMA_CMD, "Tax Type Description", "TAX_TYPE_NAME")
        ' The percentage is right-aligned but passes no data type or format.
        LoadItem(1250, FMA_CMD, "Tax Percentage", "TAX_PERCENT_DISPLAY", , , , C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)
        LoadItem(1175, FMA_CMD, "V.A.T. Country", "VAT_COUNTRY", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtVATCountry)
        LoadItem(1066, FMA_CMD, "V.A.T. Number", "VAT_NUMBER")
        ' Payment terms code passes a drop-down but skips alignment, as do the status and
        ' payment-method rows.
        LoadItem(1007, FMA_CMD, "Payment Terms Code", "PAYMENT_TERMS_CODE", , , , , , , , clsWSOCombos.DropDownTypes.ddtPayTerCod)
        LoadItem(1008, FMA_CMD, "Payment Terms Description", "PAYMENT_TERMS_NAME")
        LoadItem(1041, FMA_CMD, "Auto Payment Method", "PAYMENT_METHOD", , , , , , , , clsWSOCombos.DropDownTypes.ddtPayMeth, True)
        LoadItem(1079, FMA_CMD, "Payee Account", "PAY_TO_ACCOUNT", , , "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1260, FMA_CMD, "Payee Account Name", "PAY_TO_ACCOUNT_NAME")
        LoadItem(1176, FMA_CMD, "Bank Account Country", "BANK_COUNTRY", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtCountry)
        ' The four bank-data columns share one pattern: centred, with no format and no drop-down.
        LoadItem(1239, FMA_CMD, "Bank Account Data 1", "BANK_CODE_1", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1240, FMA_CMD, "Bank Account Data 2", "BANK_CODE_2", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1241, FMA_CMD, "Bank Account Data 3", "BANK_CODE_3", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1242, FMA_CMD, "Bank Account Data 4", "BANK_CODE_4", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        ' The four contra-account rows reuse the six-decimal account format used for account,
        ' related and payee accounts.
        LoadItem(1243, FMA_CMD, "Invoice Contra Account 1", "INVOICE_CONTRA_1", , , "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1244, FMA_CMD, "Invoice Contra Account 2", "INVOICE_CONTRA_2", , , "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1245, FMA_CMD, "Invoice Contra Account 3", "INVOICE_CONTRA_3", , , "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1246, FMA_CMD, "Invoice Contra Account 4", "INVOICE_CONTRA_4", , , "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1063, FMA_CMD, "Reporting Code", "REPORTING_CODE", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtRepCode)
        LoadItem(1251, FMA_CMD, "Reporting Code Description", "REPORTING_CODE_NAME")
        LoadItem(1064, FMA_CMD, "Administration Code", "ADMINISTRATION_CODE", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtAdminCode)
        LoadItem(1252, FMA_CMD, "Administration Code Description", "ADMINISTRATION_CODE_NAME")
        LoadItem(1013, FMA_CMD, "Selector A", "SELECTOR_A", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtSelectA)
        LoadItem(1258, FMA_CMD, "Selector A Name", "SELECTOR_A_NAME")
        LoadItem(1014, FMA_CMD, "Selector B", "SELECTOR_B", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtSelectB)
        LoadItem(1259, FMA_CMD, "Selector B Name", "SELECTOR_B_NAME")
        LoadItem(1069, FMA_CMD, "Reference", "REFERENCE", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        ' The caption and column name differ here, so a search by caption will not find
        ' FORM_1099_REQUIRED.
        LoadItem(1080, FMA_CMD, "Certificate Required?", "FORM_1099_REQUIRED")
        LoadItem(1075, FMA_CMD, "Certificate Reference", "IDENTIFICATION_NO", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        ' The contact, telephone, fax and e-mail rows pass only the four required arguments.
        LoadItem(1071, FMA_CMD, "Contact", "CONTACT_NAME")
        LoadItem(1072, FMA_CMD, "Telephone", "TELEPHONE_NUMBER")
        LoadItem(1073, FMA_CMD, "Fax", "FAX")
        LoadItem(1074, FMA_CMD, "E-mail", "EMAIL")

    End Sub


    ''' <summary>
    ''' The first rows repeat the master-data columns under FMA_COI, several with different ids. The
    ''' rows from voucher group onward appear only in this list.
    ''' </summary>
    Private Sub LoadCreditorAccountOpenItems()

        LoadItem(FMA_1001, FMA_COI, "Company Number", "COMPANY_NUMBER", "", DataTypes.flexDTString, "000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtCompany)
        LoadItem(1002, FMA_COI, "Company Name", "COMPANY_NAME")
        LoadItem(1003, FMA_COI, "Ledger Number", "LEDGER_NUMBER", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtLedgNumCred)
        LoadItem(FMA_1004, FMA_COI, "Account Number", "ACCOUNT_NUMBER", , , "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1005, FMA_COI, "Account Name", "ACCOUNT_NAME")
        LoadItem(1309, FMA_COI, "Account Status", "ACCOUNT_STATUS", , , , , , , , clsWSOCombos.DropDownTypes.ddtStatus, True)
        LoadItem(1006, FMA_COI, "Country Code", "COUNTRY_CODE", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtCountry)
        LoadItem(1248, FMA_COI, "Related Account", "RELATED_ACCOUNT", , , "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1253, FMA_COI, "Related Account Name", "RELATED_ACCOUNT_NAME")
        LoadItem(1007, FMA_COI, "Payment Terms Code", "PAYMENT_TERMS_CODE", , , , , , , , clsWSOCombos.DropDownTypes.ddtPayTerCod)
        LoadItem(1008, FMA_COI, "Payment Terms Name", "PAYMENT_TERMS_NAME")
        LoadItem(1041, FMA_COI, "Auto Payment Method", "PAYMENT_METHOD", , , , , , , , clsWSOCombos.DropDownTypes.ddtPayMeth, True)
        LoadItem(1042, FMA_COI, "Payee Account", "PAY_TO_ACCOUNT", , , "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1011, FMA_COI, "Reporting Code", "REPORTING_CODE", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtRepCode)
        LoadItem(1012, FMA_COI, "Administration Code", "ADMINISTRATION_CODE", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtAdminCode)
        LoadItem(1013, FMA_COI, "Selector A", "SELECTOR_A", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtSelectA)
        LoadItem(1014, FMA_COI, "Selector B", "SELECTOR_B", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtSelectB)
        LoadItem(1015, FMA_COI, "Voucher Group", "VOUCHER_GROUP", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1016, FMA_COI, "Voucher Group Description", "VOUCHER_GROUP_DESC")
        ' When the value is numeric, the "000000" format pads it to six digits, so 42 displays as
        ' "000042".
        LoadItem(1017, FMA_COI, "Voucher Number", "VOUCHER_NUMBER", , , "000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        ' The date columns pass flexDTDate and centring but no format string.
        LoadItem(1018, FMA_COI, "Voucher Date", "VOUCHER_DATE", , DataTypes.flexDTDate, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1019, FMA_COI, "Book Date", "BOOK_DATE", , DataTypes.flexDTDate, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1020, FMA_COI, "Text", "TEXT")
        ' This is the only row that passes LeftCenter explicitly.
        LoadItem(1502, FMA_COI, "FMA User", "USER_ID", , , , C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, , , , clsWSOCombos.DropDownTypes.ddtUserId)
        LoadItem(1021, FMA_COI, "Reference", "REFERENCE")
        LoadItem(1311, FMA_COI, "Home Currency Symbol", "HOME_CURRENCY", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtCurrency)
        ' The home-currency amounts are typed as currency but pass no format. The actual-currency
        ' and discount amounts below pass DefaultCurrencyFormat.
        LoadItem(1023, FMA_COI, "Debit Amount(Home)", "DEBIT_AMOUNT", , DataTypes.flexDTCurrency, , C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)
        LoadItem(1024, FMA_COI, "Credit Amount(Home)", "CREDIT_AMOUNT", , DataTypes.flexDTCurrency, , C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)
        LoadItem(1025, FMA_COI, "Actual Currency Symbol", "CURRENCY_SYMBOL", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtCurrency)
        LoadItem(1026, FMA_COI, "Debit Amount (Currency)", "CURR_DEBIT_AMOUNT", , DataTypes.flexDTCurrency, DefaultCurrencyFormat, C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)
        LoadItem(1027, FMA_COI, "Credit Amount (Currency)", "CURR_CREDIT_AMOUNT", , DataTypes.flexDTCurrency, DefaultCurrencyFormat, C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)
        ' Aged and overdue days pass flexDTDecimal with no format or alignment.
        LoadItem(1028, FMA_COI, "Aged Days", "AGED_DAYS", , DataTypes.flexDTDecimal)
        LoadItem(1029, FMA_COI, "Overdue Days", "OVERDUE_DAYS", , DataTypes.flexDTDecimal)
        LoadItem(1032, FMA_COI, "Due Date", "DUE_DATE", , DataTypes.flexDTDate, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        ' The discount percentage is typed and formatted as currency, so 2.5 displays as "2.50".
        LoadItem(1033, FMA_COI, "Discount %", "DISC_PERCENT", , DataTypes.flexDTCurrency, DefaultCurrencyFormat, C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)
        LoadItem(1034, FMA_COI, "Discount Currency Symbol", "DISC_CURR_SYMBOL", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtCurrency)
        LoadItem(1035, FMA_COI, "Discount Amount (Currency)", "DISC_AMOUNT", , DataTypes.flexDTCurrency, DefaultCurrencyFormat, C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)
        LoadItem(1036, FMA_COI, "Discount Date", "DISC_DATE", , DataTypes.flexDTDate, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1037, FMA_COI, "Tax Type", "VAT_TYPE", , , "00", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtTaxType)
        LoadItem(1323, FMA_COI, "Tax Type Description", "VAT_TYPE_NAME")
        ' The doubled quote marks are a Visual Basic escape, so the caption shows "Hold" Reason
        ' with literal quotes.
        LoadItem(1038, FMA_COI, """Hold"" Reason", "HOLD")
        LoadItem(1039, FMA_COI, "Notes", "HOLD_NOTES")
        ' This row passes an empty string as the format while still supplying alignment, drop-down
        ' and the trailing True.
        LoadItem(1040, FMA_COI, """Result"" Indicator", "OPEN_MATCH_FLAG", , , "", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtOMFlag, True)


    End Sub


End Class
