Imports LanriTra.ucWSODataSets

Partial Public Class ucWSODataSets
    Inherits System.Windows.Forms.UserControl

    'Masterfile:Debtor Records (2)
    Public Const ZENVIVIA_1001 As Integer = 1001
    ''' <summary>
    ''' Only items 1001 and 1004 have public constants. Every other item id in this data set is
    ''' written as a literal, so only the company number and account number entries can be referred
    ''' to by name outside this method.
    ''' </summary>
    Public Const ZENVIVIA_1004 As Integer = 1004
    ''' <summary>
    ''' Every LoadItem call below passes this name as its second argument, which puts all of these
    ''' entries in one data set. Renaming it changes the key for the whole set at once.
    ''' </summary>
    Public Const ZENVIVIA_DMD As String = "WSO_DEBTOR_MASTER_DATA2"

    ''' <summary>
    ''' Registers each column of the debtor master data set with one LoadItem call per column, in
    ''' the order shown. Item ids are not in ascending order (1001, 1002, 1003, 1308, 1004, ...), so
    ''' the next free id cannot be read off the last entry. Most coded fields are followed by a
    ''' paired name or description column with no drop-down list, for example Ledger Number with its
    ''' ddtLedgNumDeb list and then Ledger Name.
    ''' </summary>
    Private Sub LoadDebtorAccountMasterData()
        ' Passes the ZENVIVIA_1001 constant rather than a literal, so this entry's id always
        ' matches the public constant. The "000" format and the company list set it apart from the
        ' Company Name entry after it.
        LoadItem(ZENVIVIA_1001, ZENVIVIA_DMD, "Company Number", "COMPANY_NUMBER", "", DataTypes.flexDTString, "000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtCompany, False, False, False, False, True)
        LoadItem(1002, ZENVIVIA_DMD, "Company Name", "COMPANY_NAME", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1003, ZENVIVIA_DMD, "Ledger Number", "LEDGER_NUMBER", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtLedgNumDeb, False, False, False, False, True)
        LoadItem(1308, ZENVIVIA_DMD, "Ledger Name", "LEDGER_NAME", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' The account number is held as a string, yet it gets the numeric format "0.000000". The
        ' related, master and four invoice contra account entries repeat the same format, so a
        ' change to the account format has to be made on all seven entries.
        LoadItem(ZENVIVIA_1004, ZENVIVIA_DMD, "Account Number", "ACCOUNT_NUMBER", "", DataTypes.flexDTString, "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1005, ZENVIVIA_DMD, "Account Name", "ACCOUNT_NAME", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' This is the only entry in the data set whose first flag after the drop-down type is
        ' True. Every other entry passes False in that position.
        LoadItem(1309, ZENVIVIA_DMD, "Account Status", "ACCOUNT_STATUS", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtStatus, True, False, False, False, True)
        ' Captions and fields are offset by one here. The caption ending in 1 reads DEBTOR_NAME,
        ' and the captions ending in 2 to 5 read ADDRESS_LINE_1 to ADDRESS_LINE_4. So the caption
        ' ending in n maps to ADDRESS_LINE_(n-1) for n from 2 to 5, and the ids run 1290 to 1294.
        LoadItem(1290, ZENVIVIA_DMD, "Name & Address Line 1", "DEBTOR_NAME", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1291, ZENVIVIA_DMD, "Name & Address Line 2", "ADDRESS_LINE_1", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1292, ZENVIVIA_DMD, "Name & Address Line 3", "ADDRESS_LINE_2", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1293, ZENVIVIA_DMD, "Name & Address Line 4", "ADDRESS_LINE_3", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1294, ZENVIVIA_DMD, "Name & Address Line 5", "ADDRESS_LINE_4", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' Postcode keeps an older id (1058) although it sits after the address block, so ids here
        ' do not follow the caption order.
        LoadItem(1058, ZENVIVIA_DMD, "Postcode", "POSTCODE", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' Country code and Bank Account Country further down both use the ddtCountry list, so both
        ' columns draw on the same set of choices.
        LoadItem(1006, ZENVIVIA_DMD, "Country code", "COUNTRY_CODE", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtCountry, False, False, False, False, True)
        ' Uses ddtAnyCurrency rather than a company-specific list. Currency and language codes are
        ' centred like the other short codes.
        LoadItem(1289, ZENVIVIA_DMD, "Currency Symbol", "CURRENCY_SYMBOL", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtAnyCurrency, False, False, False, False, True)
        LoadItem(1288, ZENVIVIA_DMD, "Language Code", "LANGUAGE_CODE", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtLanguage, False, False, False, False, True)
        ' The related account pair (1248, 1253) follows the same pattern as the account pair above
        ' it: a formatted number, then a left-aligned name with no list.
        LoadItem(1248, ZENVIVIA_DMD, "Related Account Number", "RELATED_ACCOUNT", "", DataTypes.flexDTString, "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1253, ZENVIVIA_DMD, "Related Account Name", "RELATED_ACCOUNT_NAME", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' The tax type is a string with the "00" format and the ddtTaxType list. Tax Type
        ' Description follows as its name column with no list.
        LoadItem(1037, ZENVIVIA_DMD, "Tax Type", "TAX_TYPE", "", DataTypes.flexDTString, "00", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtTaxType, False, False, False, False, True)
        LoadItem(1323, ZENVIVIA_DMD, "Tax Type Description", "TAX_TYPE_NAME", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' The tax percentage is typed as a string, not a decimal, even though it is right-aligned
        ' like the numeric Credit Limit column.
        LoadItem(1250, ZENVIVIA_DMD, "Tax Percentage", "TAX_PERCENT_DISPLAY", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' The VAT country has its own ddtVATCountry list rather than the general ddtCountry list.
        ' The VAT number after it has no list at all.
        LoadItem(1175, ZENVIVIA_DMD, "V.A.T Country", "VAT_COUNTRY", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtVATCountry, False, False, False, False, True)
        LoadItem(1066, ZENVIVIA_DMD, "V.A.T.Number", "VAT_NUMBER", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' The payment terms code is left-aligned, unlike most other code columns here, which are
        ' centred.
        LoadItem(1007, ZENVIVIA_DMD, "Payment Terms Code", "PAYMENT_TERMS_CODE", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtPayTerCod, False, False, False, False, True)
        LoadItem(1008, ZENVIVIA_DMD, "Payment Terms Description", "PAYMENT_TERMS_NAME", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1009, ZENVIVIA_DMD, "Credit Type", "CREDIT_TYPE", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtCreditType, False, False, False, False, True)
        ' Credit Limit is the only entry in this data set typed as flexDTDecimal, and it has an
        ' empty format string.
        LoadItem(1061, ZENVIVIA_DMD, "Credit Limit", "CREDIT_LIMIT", "", DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' The master account uses the same "0.000000" format as the other account numbers. Master
        ' Account Name (1310) is its paired name column.
        LoadItem(1010, ZENVIVIA_DMD, "Master Account Number", "MASTER_ACCOUNT", "", DataTypes.flexDTString, "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1310, ZENVIVIA_DMD, "Master Account Name", "MASTER_ACCOUNT_NAME", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' Shares ddtCountry with Country code, so any change to that list affects both columns.
        LoadItem(1176, ZENVIVIA_DMD, "Bank Account Country", "BANK_COUNTRY", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtCountry, False, False, False, False, True)
        ' The four bank data entries map one-to-one, in order, to BANK_CODE_1 to BANK_CODE_4 with
        ' ids 1239 to 1242. They are centred with no list.
        LoadItem(1239, ZENVIVIA_DMD, "Bank Account Data 1", "BANK_CODE_1", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1240, ZENVIVIA_DMD, "Bank Account Data 2", "BANK_CODE_2", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1241, ZENVIVIA_DMD, "Bank Account Data 3", "BANK_CODE_3", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1242, ZENVIVIA_DMD, "Bank Account Data 4", "BANK_CODE_4", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' The four invoice contra entries take consecutive ids 1243 to 1246 and read
        ' INVOICE_CONTRA_1 to INVOICE_CONTRA_4, each with the account number format.
        LoadItem(1243, ZENVIVIA_DMD, "Invoice Contra Account 1", "INVOICE_CONTRA_1", "", DataTypes.flexDTString, "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1244, ZENVIVIA_DMD, "Invoice Contra Account 2", "INVOICE_CONTRA_2", "", DataTypes.flexDTString, "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1245, ZENVIVIA_DMD, "Invoice Contra Account 3", "INVOICE_CONTRA_3", "", DataTypes.flexDTString, "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1246, ZENVIVIA_DMD, "Invoice Contra Account 4", "INVOICE_CONTRA_4", "", DataTypes.flexDTString, "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' The reporting code uses ddtRepCode, and its description column follows with id 1251.
        LoadItem(1011, ZENVIVIA_DMD, "Reporting Code", "REPORTING_CODE", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtRepCode, False, False, False, False, True)
        LoadItem(1251, ZENVIVIA_DMD, "Reporting Code Description", "REPORTING_CODE_NAME", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' The administration code uses ddtAdminCode, and its description column follows with id
        ' 1252. Both follow the same code-then-name pattern as the reporting code.
        LoadItem(1012, ZENVIVIA_DMD, "Administration Code", "ADMINISTRATION_CODE", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtAdminCode, False, False, False, False, True)
        LoadItem(1252, ZENVIVIA_DMD, "Administration Code Description", "ADMINISTRATION_CODE_NAME", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' Selector A and Selector B each have their own list (ddtSelectA, ddtSelectB). Each is
        ' followed by a name column, with ids 1258 and 1259.
        LoadItem(1013, ZENVIVIA_DMD, "Selector A", "SELECTOR_A", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtSelectA, False, False, False, False, True)
        LoadItem(1258, ZENVIVIA_DMD, "Selector A Name", "SELECTOR_A_NAME", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1014, ZENVIVIA_DMD, "Selector B", "SELECTOR_B", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtSelectB, False, False, False, False, True)
        LoadItem(1259, ZENVIVIA_DMD, "Selector B Name", "SELECTOR_B_NAME", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' Reference and Certificate Reference are centred text fields with no list. Their ids,
        ' 1069 and 1075, bracket the contact block that follows.
        LoadItem(1069, ZENVIVIA_DMD, "Reference", "REFERENCE", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' The caption "Certificate Reference" reads from IDENTIFICATION_NO, so searching for the
        ' caption will not find the field name.
        LoadItem(1075, ZENVIVIA_DMD, "Certificate Reference", "IDENTIFICATION_NO", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' The contact entries take consecutive ids 1071 to 1074. All of them are left-aligned
        ' strings with no list and an empty format.
        LoadItem(1071, ZENVIVIA_DMD, "Contact", "CONTACT_NAME", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1072, ZENVIVIA_DMD, "Telephone", "TELEPHONE_NUMBER", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1073, ZENVIVIA_DMD, "Fax", "FAX", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' E-mail is the last column registered, so any entry added after it comes last in load
        ' order.
        LoadItem(1074, ZENVIVIA_DMD, "E-mail", "EMAIL", "", DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
    End Sub
End Class
