Imports C1.Win.C1FlexGrid

Partial Public Class ucWSODataSets
    Inherits System.Windows.Forms.UserControl


    '   *****************************************************************************
    '   WSO Data sets Module
    '   Contains Table NAMES and individual Field NAMES for various columns in 
    '   the Table.
    '   So, for easy coding you can use them instead of scattering strings all over
    '   your code.
    '   *****************************************************************************

#Region " Constants Company Masterdata "

    ''' <summary>
    ''' Table name passed as the second argument to every LoadItem call in LoadCompanyMasterData, 18
    ''' entries in all. It ties each entry, from Company Number through E-mail, to this table.
    ''' Changing the string moves all 18 entries together, while the nominal account entries, which
    ''' use ZENVIVIA_NAM, are unaffected.
    ''' </summary>
    Public Const ZENVIVIA_COMD As String = "WSO_COMPANY_MASTER_DATA"

#End Region

#Region " Constants Nominal Account Masterdata "

    ''' <summary>
    ''' Table name passed as the second argument to every LoadItem call in
    ''' LoadNominalAccountMasterData, 22 entries in all. The first two entries, Company Number and
    ''' Company Name, repeat the numbers, columns and settings of the company table's first two
    ''' entries, so only this string distinguishes them. Account Status is the only entry in this
    ''' class that passes True in the first flag after the drop-down type.
    ''' </summary>
    Public Const ZENVIVIA_NAM As String = "WSO_NOMINAL_ACCOUNT_MASTER"
    ''' <summary>
    ''' Item number for the nominal "Reporting Line" entry (column REPORTING_LINE, format "000",
    ''' centred). Its values come from the ddtRepLine drop-down. The matching "Reporting Line
    ''' Description" entry is registered separately as literal 1232 with no drop-down, so the two
    ''' numbers are independent.
    ''' </summary>
    Public Const ZENVIVIA_1225 As Integer = 1225


#End Region

#Region " LOAD Company Masterdata "
    ' Load Company Master Data
    Private Sub LoadCompanyMasterData()
        'Company number
        LoadItem(ZENVIVIA_1001, ZENVIVIA_COMD, "Company Number", "COMPANY_NUMBER", "",
                 DataTypes.flexDTString, "000", TextAlignEnum.CenterCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtCompany, False, False, False, False, True)

        'Company name
        LoadItem(1002, ZENVIVIA_COMD, "Company Name", "COMPANY_NAME", "",
                 DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

        'Country
        LoadItem(1287, ZENVIVIA_COMD, "Country Code", "COUNTRY_CODE", "",
                 DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtCountry, False, False, False, False, True)

        'Currency
        LoadItem(1289, ZENVIVIA_COMD, "Currency", "CURRENCY_SYMBOL", "",
                 DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtCurrency, False, False, False, False, True)

        'Language
        LoadItem(1288, ZENVIVIA_COMD, "Language", "LANGUAGE_CODE", "",
                 DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

        'Name & address line 1
        LoadItem(1290, ZENVIVIA_COMD, "Name & Address Line 1", "ADDRESS_LINE_1", "",
                 DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)


        'Name & address line 2
        LoadItem(1291, ZENVIVIA_COMD, "Name & Address Line 2", "ADDRESS_LINE_2", "",
                 DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)


        'Name & address line 3
        LoadItem(1292, ZENVIVIA_COMD, "Name & Address Line 3", "ADDRESS_LINE_3", "",
                 DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

        'Name & address line 4
        LoadItem(1293, ZENVIVIA_COMD, "Name & Address Line 4", "ADDRESS_LINE_4", "",
                 DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

        'Name & address line 5
        LoadItem(1294, ZENVIVIA_COMD, "Name & Address Line 5", "ADDRESS_LINE_5", "",
                 DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)


        'Postcode 
        LoadItem(1058, ZENVIVIA_COMD, "Postcode", "POSTCODE", "",
                 DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

        'VAT Country
        LoadItem(1175, ZENVIVIA_COMD, "V.A.T. Country", "VAT_COUNTRY", "",
                 DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtVATCountry, False, False, False, False, True)

        'VAT Number
        LoadItem(1066, ZENVIVIA_COMD, "V.A.T. Number", "VAT_NUMBER", "",
                 DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

        'Bank Country
        LoadItem(1176, ZENVIVIA_COMD, "Bank Country", "BANK_COUNTRY", "",
                 DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtCountry, False, False, False, False, True)

        'Contact Name
        LoadItem(1071, ZENVIVIA_COMD, "Contact", "CONTACT_NAME", "",
                 DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

        'Telephone number
        LoadItem(1072, ZENVIVIA_COMD, "Telephone", "TELEPHONE_NUMBER", "",
                 DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

        'Fax
        LoadItem(1073, ZENVIVIA_COMD, "Fax", "FAX", "",
                 DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

        'Email
        LoadItem(1074, ZENVIVIA_COMD, "E-mail", "EMAIL", "",
                 DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

    End Sub
#End Region

#Region " LOAD Nominal Account Masterdata "
    ' Load Nominal Account Master Data
    Private Sub LoadNominalAccountMasterData()
        'Company number
        LoadItem(ZENVIVIA_1001, ZENVIVIA_NAM, "Company Number", "COMPANY_NUMBER", "",
                 DataTypes.flexDTString, "000", TextAlignEnum.CenterCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtCompany, False, False, False, False, True)

        'Company name
        LoadItem(1002, ZENVIVIA_NAM, "Company Name", "COMPANY_NAME", "",
                 DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

        'Company Currency Symbol
        LoadItem(1022, ZENVIVIA_NAM, "Company Currency Symbol", "COMPANY_CURRENCY_SYMBOL", "",
                 DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtCurrency, False, False, False, False, True)

        'Account Class Title
        LoadItem(1234, ZENVIVIA_NAM, "Account Class Title", "ACCOUNT_CLASS_TITLE", "",
                 DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

        'Account Group Title
        LoadItem(1223, ZENVIVIA_NAM, "Account Group Title", "ACCOUNT_GROUP_TITLE", "",
                 DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

        'Account Number
        LoadItem(ZENVIVIA_1004, ZENVIVIA_NAM, "Account Number", "ACCOUNT_NUMBER", "",
                 DataTypes.flexDTString, "0.000000", TextAlignEnum.CenterCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

        'Account Name
        LoadItem(1005, ZENVIVIA_NAM, "Account Name", "ACCOUNT_NAME", "",
                 DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)


        'Account Currency Symbol
        LoadItem(1222, ZENVIVIA_NAM, "Account Currency Symbol", "ACCOUNT_CURRENCY_SYMBOL", "",
                 DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtAnyCurrency, False, False, False, False, True)

        ' Own Currency Exchange Rate is not a setup field but a  computed field
        ' Consolidated Currency Exchange Rate is not a setup field but a  computed field

        'Account Status
        LoadItem(1224, ZENVIVIA_NAM, "Account Status", "ACCOUNT_STATUS", "",
                 DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtStatus, True, False, False, False, True)

        'Reporting Line Number
        LoadItem(ZENVIVIA_1225, ZENVIVIA_NAM, "Reporting Line", "REPORTING_LINE", "",
                 DataTypes.flexDTString, "000", TextAlignEnum.CenterCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtRepLine, False, False, False, False, True)

        'Reporting Line Description
        LoadItem(1232, ZENVIVIA_NAM, "Reporting Line Description", "REPORTING_LINE_DESCRIPTION", "",
                 DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

        'Budget Number
        LoadItem(1226, ZENVIVIA_NAM, "Budget Number", "BUDGET_NUMBER", "",
                 DataTypes.flexDTString, "000000", TextAlignEnum.CenterCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtBudgNum, False, False, False, False, True)

        'Budget Number Description
        LoadItem(1233, ZENVIVIA_NAM, "Budget Number Description", "BUDGET_NUMBER_DESCRIPTION", "",
                 DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

        'Alternative Account Number
        LoadItem(1227, ZENVIVIA_NAM, "Alternative Account Number", "ALTERNATIVE_ACCOUNT_NUMBER", "",
                 DataTypes.flexDTString, "0.000000", TextAlignEnum.CenterCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)


        'VAT Line Number
        LoadItem(1228, ZENVIVIA_NAM, "V.A.T. Line Number", "VAT_LINE_NUMBER", "",
                 DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

        'Year-end exception account type
        LoadItem(1229, ZENVIVIA_NAM, "Year-end Exception Type", "YEAR_END_EXCEPTION_TYPE", "",
                 DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtYearEndExcType, False, False, False, False, True)

        'Analysis Rule
        LoadItem(1230, ZENVIVIA_NAM, "Analysis Rule", "ANALYSIS_RULE", "",
                 DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtAnalRule, False, False, False, False, True)

        'Analysis Type
        LoadItem(1235, ZENVIVIA_NAM, "Constant/Default An. Type", "ANALYSIS_TYPE", "",
                 DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtAnalType, False, False, False, False, True)

        'Cost Centre
        LoadItem(1236, ZENVIVIA_NAM, "Cost Centre", "COST_CENTRE", "",
                 DataTypes.flexDTString, "00000", TextAlignEnum.CenterCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

        'Project
        LoadItem(1237, ZENVIVIA_NAM, "Constant/Default Project", "PROJECT", "",
                 DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

        'A Code
        LoadItem(1238, ZENVIVIA_NAM, "Constant/Default A-Code", "A_CODE", "",
                 DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

        'Revaluation key
        LoadItem(1231, ZENVIVIA_NAM, "Revaluation Key", "REVALUATION_KEY", "",
                 DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False,
                 clsWSOCombos.DropDownTypes.ddtRevKey, False, False, False, False, True)

        'OK.  All the rest of these items are domain data.
        '1256 Posting allowed 
        '1185 Contribution Account Type 
        '1239 Spread 
        '1240 Straight-lined 
        '1241 Warning message allowed 
        '1242 Error message allowed 
        '1245 Balance direction 
        '1261 Interest Report Analysis 
        '1262 Aged Debtors Report Analysis 

        'Balance Sheet Report Type
        'P and L Report Type
        'Key Factor Report Type
        'Summarized Balance Sheet Report Type
        'Acquire or Sold Item Report Type
        'Bank Report Flag
        'Results Flag
        'Solvency Flag
        'Current Assets Rank
        'Current Liabilities Rank
        'Long Term Liabilities Rank
        'Shareholders Funds Rank
        'Fixed Assets Rank
        'Sales Rank
        'Transaction Currency Symbol
        'Balance Carry forward 
        'Last Transaction Number
        'Last Voucher Number 
        'Last Uploaded Transaction Number
        'Last Uploaded Voucher Number


    End Sub
#End Region

End Class
