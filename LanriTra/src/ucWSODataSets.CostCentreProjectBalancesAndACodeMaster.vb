Imports C1.Win.C1FlexGrid

Partial Public Class ucWSODataSets
    Inherits System.Windows.Forms.UserControl

    ' #### Cost Centre/Project Balances

    ' A-Code master

#Region " Cost Centre/Project Balances "

    ''' <summary>
    ''' Registers every balance column with LoadItem, one call per column. The column set depends on
    ''' mParent.ForBalances: when it is True, the two status columns are left out and the other 38
    ''' columns are still loaded.
    ''' </summary>
    Private Sub LoadCostCentreProjectBalances()

        ' Company Number is one of the few balance columns given a dropdown type other than
        ' ddtNone. Its trailing True argument is shared by every item except THIS_YEAR.
        LoadItem(FMA_1001, FMA_CCPBL, "Company Number", "COMPANY_NUMBER", , DataTypes.flexDTString, "000", TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtCompany, , , , , True)
        LoadItem(1002, FMA_CCPBL, "Company Name", "COMPANY_NAME", , DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , , , , True)


        ' Each code column is immediately followed by its title or name column, which is
        ' left-aligned and has an empty format string.
        LoadItem(FMA_1087, FMA_CCPBL, "Project", "PROJECT_CODE", , DataTypes.flexDTString, "0000000", TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , , , , True)
        LoadItem(1088, FMA_CCPBL, "Project Title", "PROJECT_TITLE", , DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , , , , True)

        ' Status columns are loaded only when ForBalances is False. They pass True in the argument
        ' directly after the dropdown type, which no other column in this dataset does.
        If mParent.ForBalances = False Then
            LoadItem(1095, FMA_CCPBL, "Project Status", "PROJECT_STATUS", , DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, , , , clsWSOCombos.DropDownTypes.ddtStatus, True, , , , True)
        End If

        LoadItem(FMA_1096, FMA_CCPBL, "Cost Centre", "COST_CENTRE", , DataTypes.flexDTString, "00000", TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , , , , True)
        LoadItem(1097, FMA_CCPBL, "Cost Centre Title", "COST_CENTRE_TITLE", , DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , , , , True)

        ' Same ForBalances test as the Project Status block, so both status columns are always
        ' present or absent together.
        If mParent.ForBalances = False Then
            LoadItem(1098, FMA_CCPBL, "Cost Centre Status", "COST_CENTRE_STATUS", , DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, , , , clsWSOCombos.DropDownTypes.ddtStatus, True, , , , True)
        End If

        ' "0.000000" is the only balance format string with a decimal point, even though the
        ' column is still typed flexDTString.
        LoadItem(FMA_1004, FMA_CCPBL, "Account Number", "ACCOUNT_NUMBER", , DataTypes.flexDTString, "0.000000", TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , , , , True)
        LoadItem(1005, FMA_CCPBL, "Account Name", "ACCOUNT_NAME", , DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , , , , True)

        ' Reporting Line and Budget Number carry their own dropdown types, ddtRepLine and
        ' ddtBudgNum; their description columns use ddtNone.
        LoadItem(FMA_1225, FMA_CCPBL, "Reporting Line", "REPORTING_LINE", , DataTypes.flexDTString, "000", TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtRepLine, , , , , True)
        LoadItem(1232, FMA_CCPBL, "Reporting Line Description", "REPORTING_LINE_TITLE", , DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , , , , True)

        'Budget Number
        LoadItem(1226, FMA_CCPBL, "Budget Number", "BUDGET_NUMBER", , DataTypes.flexDTString, "000000", TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtBudgNum, , , , , True)
        ' Paired with Budget Number (1226) the way 1232 is paired with Reporting Line (1225):
        ' description ID equals code ID plus 7.
        LoadItem(1233, FMA_CCPBL, "Budget Number Description", "BUDGET_NUMBER_DESCRIPTION", , DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , , , , True)

        ' Financial Year uses a dropdown type specific to this dataset, ddtFYCCProjBal, rather
        ' than a shared one.
        LoadItem(FMA_1089, FMA_CCPBL, "Financial Year", "FINANCIAL_YEAR", , DataTypes.flexDTString, "00", TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtFYCCProjBal, , , , , True)

        ' Every currency column from here to the end passes True two positions after the dropdown
        ' type, in the slot that the code and status columns leave empty.
        LoadItem(1177, FMA_CCPBL, "Opening Balance", "OPENING_BALANCE", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        ' The captions say "Balance", but the bound columns are PERIOD_n_MOVEMENT. The ID is 1177
        ' + n, so Period 1 is 1178 and Period 13 is 1190; 1177 itself is the opening balance.
        LoadItem(1178, FMA_CCPBL, "Period 1 Balance", "PERIOD_1_MOVEMENT", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1179, FMA_CCPBL, "Period 2 Balance", "PERIOD_2_MOVEMENT", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1180, FMA_CCPBL, "Period 3 Balance", "PERIOD_3_MOVEMENT", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1181, FMA_CCPBL, "Period 4 Balance", "PERIOD_4_MOVEMENT", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1182, FMA_CCPBL, "Period 5 Balance", "PERIOD_5_MOVEMENT", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1183, FMA_CCPBL, "Period 6 Balance", "PERIOD_6_MOVEMENT", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1184, FMA_CCPBL, "Period 7 Balance", "PERIOD_7_MOVEMENT", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1185, FMA_CCPBL, "Period 8 Balance", "PERIOD_8_MOVEMENT", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1186, FMA_CCPBL, "Period 9 Balance", "PERIOD_9_MOVEMENT", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1187, FMA_CCPBL, "Period 10 Balance", "PERIOD_10_MOVEMENT", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1188, FMA_CCPBL, "Period 11 Balance", "PERIOD_11_MOVEMENT", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1189, FMA_CCPBL, "Period 12 Balance", "PERIOD_12_MOVEMENT", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        ' Thirteen periods are loaded, so the movement IDs run from 1178 to 1190 with no gaps.
        LoadItem(1190, FMA_CCPBL, "Period 13 Balance", "PERIOD_13_MOVEMENT", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)

        ' Cumulative IDs follow 1294 + n, so Period 1 is 1295 and Period 13 is 1307. Their
        ' arguments are otherwise identical to the movement columns, apart from the caption and
        ' column name.
        LoadItem(1295, FMA_CCPBL, "Period 1 Cumulative", "PERIOD_1_CUMULATIVE", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1296, FMA_CCPBL, "Period 2 Cumulative", "PERIOD_2_CUMULATIVE", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1297, FMA_CCPBL, "Period 3 Cumulative", "PERIOD_3_CUMULATIVE", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1298, FMA_CCPBL, "Period 4 Cumulative", "PERIOD_4_CUMULATIVE", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1299, FMA_CCPBL, "Period 5 Cumulative", "PERIOD_5_CUMULATIVE", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1300, FMA_CCPBL, "Period 6 Cumulative", "PERIOD_6_CUMULATIVE", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1301, FMA_CCPBL, "Period 7 Cumulative", "PERIOD_7_CUMULATIVE", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1302, FMA_CCPBL, "Period 8 Cumulative", "PERIOD_8_CUMULATIVE", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1303, FMA_CCPBL, "Period 9 Cumulative", "PERIOD_9_CUMULATIVE", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1304, FMA_CCPBL, "Period 10 Cumulative", "PERIOD_10_CUMULATIVE", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1305, FMA_CCPBL, "Period 11 Cumulative", "PERIOD_11_CUMULATIVE", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1306, FMA_CCPBL, "Period 12 Cumulative", "PERIOD_12_CUMULATIVE", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        ' A fourteenth period would need ID 1308 here and 1191 in the movement block. Both IDs
        ' must stay clear of IDs used elsewhere.
        LoadItem(1307, FMA_CCPBL, "Period 13 Cumulative", "PERIOD_13_CUMULATIVE", , DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)

    End Sub

#End Region

#Region " A-Code Master "

    ''' <summary>
    ''' Registers the A-code master columns. It has no ForBalances test, so the status column is
    ''' always loaded here. It reuses IDs 1001 and 1002 for company, with FMA_ACM as the dataset.
    ''' </summary>
    Private Sub LoadACodeMasterData()

        LoadItem(FMA_1001, FMA_ACM, "Company Number", "COMPANY_NUMBER", , DataTypes.flexDTString, "000", TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtCompany, , , , , True)
        LoadItem(1002, FMA_ACM, "Company Name", "COMPANY_NAME", , DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , , , , True)

        ' A-Code has an empty format string, unlike the fixed-width zero patterns used for the
        ' balance dataset's code columns.
        LoadItem(FMA_1099, FMA_ACM, "A-Code", "A_CODE", , DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , , , , True)
        LoadItem(1100, FMA_ACM, "A-Code Title", "A_CODE_TITLE", , DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , , , , True)
        ' Passes True right after ddtStatus, matching the two conditional status columns in the
        ' balance dataset.
        LoadItem(1101, FMA_ACM, "A-Code Status", "A_CODE_STATUS", , DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, , , , clsWSOCombos.DropDownTypes.ddtStatus, True, , , , True)
        ' The unit and percentage columns pass True three positions after the dropdown type, a
        ' slot no other column in either dataset uses.
        LoadItem(1277, FMA_ACM, "Business Management Unit", "BMU_UNIT", , DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtBMU, , , True, , True)
        LoadItem(1274, FMA_ACM, "Business Coordination Unit", "BCU_UNIT", , DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtBCU, , , True, , True)
        ' THIS_YEAR is the only item in the file whose final argument is False and whose caption
        ' is "N/A". It uses the ddtBCUYear dropdown, while the percentage columns below are
        ' captioned relative to FY.
        LoadItem(1275, FMA_ACM, "N/A", "THIS_YEAR", , DataTypes.flexDTString, "00", TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtBCUYear, , , True, , False)

        ' The three percentage columns are the only flexDTDecimal items. Their IDs 1497 to 1499
        ' run FY, FY-1, FY-2 in order, and "0.000" as a .NET numeric format would show 12.5 as
        ' 12.500.
        LoadItem(1497, FMA_ACM, "BCU % FY", "BCU_PERCENT_THIS_YEAR", , DataTypes.flexDTDecimal, "0.000", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , , True, , True)
        LoadItem(1498, FMA_ACM, "BCU % FY-1", "BCU_PERCENT_LAST_YEAR", , DataTypes.flexDTDecimal, "0.000", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , , True, , True)
        LoadItem(1499, FMA_ACM, "BCU % FY-2", "BCU_PERCENT_PREV_YEAR", , DataTypes.flexDTDecimal, "0.000", TextAlignEnum.RightCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , , True, , True)

    End Sub

#End Region

End Class
