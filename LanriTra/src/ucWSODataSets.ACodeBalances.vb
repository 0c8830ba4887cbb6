Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List

Partial Public Class ucWSODataSets
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Registers every column offered for account-code balance data sets by calling LoadItem once
    ''' per column under the FMA_ACBL group. Each call passes an ID, a display title, a field name,
    ''' a data type, a format pattern, an alignment, a drop-down type and a run of positional
    ''' True/False flags. Two inputs decide which columns appear: mParent.ForBalances and
    ''' DBIsSQLServer(). When ForBalances is False, the BMU, BCU and BCU-percent columns are added
    ''' and the two FY TOTAL budget columns are left out; when it is True, the reverse happens.
    ''' Counting the calls gives 93 columns outside balances mode and 92 inside it. mParent must be
    ''' assigned before this runs, since ForBalances is read from it at three points.
    ''' </summary>
    Private Sub LoadACodeBalances()

        ' Company, A-code, account, reporting line and budget number each come as a code column
        ' followed by a description column. A code column carries a drop-down type where it has
        ' one (ddtCompany here), and its description partner always gets ddtNone. Read as a .NET
        ' custom numeric pattern, the seventh argument "000" pads to three digits, so 7 becomes
        ' 007.
        LoadItem(FMA_1001, FMA_ACBL, "Company Number", "COMPANY_NUMBER", "", DataTypes.flexDTString, "000", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtCompany, False, False, False, False, True)
        ' Company Name passes a literal ID, 1002, while Company Number passes the constant
        ' FMA_1001. Both forms fill the same first-argument slot throughout the method.
        ' Description columns are left-aligned, whereas code columns are centred.
        LoadItem(1002, FMA_ACBL, "Company Name", "COMPANY_NAME", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' A-Code passes ddtNone, so unlike Company Number it gets no drop-down type even though it
        ' is a code column. Its title column follows with the literal ID 1100.
        LoadItem(FMA_1099, FMA_ACBL, "A-Code", "A_CODE", "", DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1100, FMA_ACBL, "A-Code Title", "A_CODE_TITLE", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' The BMU, BCU and BCU-percent columns are registered only outside balances mode. The FY
        ' TOTAL columns near the end use the opposite test, so no mode ever gets all five of those
        ' columns together.
        If mParent.ForBalances = False Then
            ' Both branches register the same IDs (1277 and 1274), the same field names and the
            ' same drop-down types. The set of columns is therefore identical on either database,
            ' and only the title and the final argument differ.
            If DBIsSQLServer() = True Then
                ' The BMU, BCU and BCU-percent rows are the only calls in the method that pass
                ' True as the 15th argument. BMU is registered before BCU even though its ID,
                ' 1277, is the higher of the two.
                LoadItem(1277, FMA_ACBL, "Business Management Unit", "BMU_UNIT", "", DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtBMU, False, False, True, False, True)
                LoadItem(1274, FMA_ACBL, "Business Coordination Unit", "BCU_UNIT", "", DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtBCU, False, False, True, False, True)
            Else
                ' On databases other than SQL Server, the titles become "N/A" and the last
                ' argument becomes False. These two rows and the BCU-percent row below are the
                ' only calls in the method that pass False in that last position.
                LoadItem(1277, FMA_ACBL, "N/A", "BMU_UNIT", "", DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtBMU, False, False, True, False, False)
                LoadItem(1274, FMA_ACBL, "N/A", "BCU_UNIT", "", DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtBCU, False, False, True, False, False)
            End If
            ' BCU percent is registered outside balances mode on every database, but it is always
            ' titled "N/A" with a final False. That matches the non-SQL-Server branch even when
            ' running on SQL Server. Its "0.000" pattern shows three decimals, so 12.5 becomes
            ' 12.500.
            LoadItem(1276, FMA_ACBL, "N/A", "BCU_PERCENT_THIS_YEAR", "", DataTypes.flexDTDecimal, "0.000", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, True, False, False)
        End If
        ' From here to the end, no row depends on the database type. Only the two FY TOTAL rows
        ' still depend on balances mode.
        LoadItem(FMA_1004, FMA_ACBL, "Account Number", "ACCOUNT_NUMBER", "", DataTypes.flexDTString, "0.000000", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' Account Name follows its code column with the next literal ID, 1005, and is left-aligned
        ' like the other descriptions.
        LoadItem(1005, FMA_ACBL, "Account Name", "ACCOUNT_NAME", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' Reporting line pairs a code column that has the ddtRepLine drop-down type with a
        ' left-aligned description column under ID 1232.
        LoadItem(FMA_1225, FMA_ACBL, "Reporting Line", "REPORTING_LINE", "", DataTypes.flexDTString, "000", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtRepLine, False, False, False, False, True)
        LoadItem(1232, FMA_ACBL, "Reporting Line Description", "REPORTING_LINE_TITLE", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' Budget Number uses ddtBudgNum and a "000000" pattern that pads to six digits, so 4512
        ' becomes 004512. Reporting line, by contrast, pads to three.
        LoadItem(1226, FMA_ACBL, "Budget Number", "BUDGET_NUMBER", "", DataTypes.flexDTString, "000000", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtBudgNum, False, False, False, False, True)
        LoadItem(1233, FMA_ACBL, "Budget Number Description", "BUDGET_NUMBER_DESCRIPTION", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' Financial Year uses ddtFYACodeBal and a two-digit "00" pattern, so 5 becomes 05. It has
        ' no description partner, and it is the last row that passes False as the 14th argument.
        LoadItem(FMA_1089, FMA_ACBL, "Financial Year", "FINANCIAL_YEAR", "", DataTypes.flexDTString, "00", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtFYACodeBal, False, False, False, False, True)
        ' From Opening Balance onward, every column is right-aligned and passes True as the 14th
        ' argument. Opening Balance and the 26 movement and cumulative columns use flexDTCurrency,
        ' whereas every Budget A and Budget B column uses flexDTDecimal. The two families are
        ' therefore typed differently even though both are right-aligned figures.
        LoadItem(1177, FMA_ACBL, "Opening Balance", "OPENING_BALANCE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        ' Movement IDs continue on from Opening Balance's 1177, so period n gets 1177 + n: period
        ' 1 is 1178 and period 13 is 1190. Every period block in this method registers thirteen
        ' periods.
        LoadItem(1178, FMA_ACBL, "Period 1 Movement", "PERIOD_1_MOVEMENT", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1179, FMA_ACBL, "Period 2 Movement", "PERIOD_2_MOVEMENT", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1180, FMA_ACBL, "Period 3 Movement", "PERIOD_3_MOVEMENT", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1181, FMA_ACBL, "Period 4 Movement", "PERIOD_4_MOVEMENT", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1182, FMA_ACBL, "Period 5 Movement", "PERIOD_5_MOVEMENT", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1183, FMA_ACBL, "Period 6 Movement", "PERIOD_6_MOVEMENT", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1184, FMA_ACBL, "Period 7 Movement", "PERIOD_7_MOVEMENT", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1185, FMA_ACBL, "Period 8 Movement", "PERIOD_8_MOVEMENT", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1186, FMA_ACBL, "Period 9 Movement", "PERIOD_9_MOVEMENT", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1187, FMA_ACBL, "Period 10 Movement", "PERIOD_10_MOVEMENT", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1188, FMA_ACBL, "Period 11 Movement", "PERIOD_11_MOVEMENT", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1189, FMA_ACBL, "Period 12 Movement", "PERIOD_12_MOVEMENT", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        ' Period 13 Movement closes the movement block at ID 1190. The next ID used, 1295, starts
        ' a separate range.
        LoadItem(1190, FMA_ACBL, "Period 13 Movement", "PERIOD_13_MOVEMENT", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)

        ' Cumulative IDs use their own range, 1294 + n, so period 6 cumulative is 1300. Their
        ' field names follow the PERIOD_n_CUMULATIVE form.
        LoadItem(1295, FMA_ACBL, "Period 1 Cumulative", "PERIOD_1_CUMULATIVE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1296, FMA_ACBL, "Period 2 Cumulative", "PERIOD_2_CUMULATIVE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1297, FMA_ACBL, "Period 3 Cumulative", "PERIOD_3_CUMULATIVE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1298, FMA_ACBL, "Period 4 Cumulative", "PERIOD_4_CUMULATIVE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1299, FMA_ACBL, "Period 5 Cumulative", "PERIOD_5_CUMULATIVE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1300, FMA_ACBL, "Period 6 Cumulative", "PERIOD_6_CUMULATIVE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1301, FMA_ACBL, "Period 7 Cumulative", "PERIOD_7_CUMULATIVE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1302, FMA_ACBL, "Period 8 Cumulative", "PERIOD_8_CUMULATIVE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1303, FMA_ACBL, "Period 9 Cumulative", "PERIOD_9_CUMULATIVE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1304, FMA_ACBL, "Period 10 Cumulative", "PERIOD_10_CUMULATIVE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1305, FMA_ACBL, "Period 11 Cumulative", "PERIOD_11_CUMULATIVE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1306, FMA_ACBL, "Period 12 Cumulative", "PERIOD_12_CUMULATIVE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        ' Period 13 Cumulative is the last flexDTCurrency column; every column registered after it
        ' is flexDTDecimal.
        LoadItem(1307, FMA_ACBL, "Period 13 Cumulative", "PERIOD_13_CUMULATIVE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)

        ' The budget rows are the only calls that pass True as the 16th argument, and they also
        ' pass True as the 14th. For Budget A, period n gets ID 1260 + n (period 1 is 1261 and
        ' period 13 is 1273), and field names use the BUDGET_A_PERIOD_n form.
        LoadItem(1261, FMA_ACBL, "Period 1 Budget A", "BUDGET_A_PERIOD_1", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1262, FMA_ACBL, "Period 2 Budget A", "BUDGET_A_PERIOD_2", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1263, FMA_ACBL, "Period 3 Budget A", "BUDGET_A_PERIOD_3", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1264, FMA_ACBL, "Period 4 Budget A", "BUDGET_A_PERIOD_4", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1265, FMA_ACBL, "Period 5 Budget A", "BUDGET_A_PERIOD_5", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1266, FMA_ACBL, "Period 6 Budget A", "BUDGET_A_PERIOD_6", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1267, FMA_ACBL, "Period 7 Budget A", "BUDGET_A_PERIOD_7", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1268, FMA_ACBL, "Period 8 Budget A", "BUDGET_A_PERIOD_8", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1269, FMA_ACBL, "Period 9 Budget A", "BUDGET_A_PERIOD_9", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1270, FMA_ACBL, "Period 10 Budget A", "BUDGET_A_PERIOD_10", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1271, FMA_ACBL, "Period 11 Budget A", "BUDGET_A_PERIOD_11", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1272, FMA_ACBL, "Period 12 Budget A", "BUDGET_A_PERIOD_12", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1273, FMA_ACBL, "Period 13 Budget A", "BUDGET_A_PERIOD_13", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)

        ' Cumulative Budget A IDs are 1470 + n, so period 4 is 1474. The field names switch to the
        ' shorter BUDGET_A_Pn_CUMULATIVE form, so a new row cannot be built from the
        ' non-cumulative block's naming.
        LoadItem(1471, FMA_ACBL, "Period 1 Cumulative Budget A", "BUDGET_A_P1_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1472, FMA_ACBL, "Period 2 Cumulative Budget A", "BUDGET_A_P2_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1473, FMA_ACBL, "Period 3 Cumulative Budget A", "BUDGET_A_P3_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1474, FMA_ACBL, "Period 4 Cumulative Budget A", "BUDGET_A_P4_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1475, FMA_ACBL, "Period 5 Cumulative Budget A", "BUDGET_A_P5_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1476, FMA_ACBL, "Period 6 Cumulative Budget A", "BUDGET_A_P6_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1477, FMA_ACBL, "Period 7 Cumulative Budget A", "BUDGET_A_P7_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1478, FMA_ACBL, "Period 8 Cumulative Budget A", "BUDGET_A_P8_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1479, FMA_ACBL, "Period 9 Cumulative Budget A", "BUDGET_A_P9_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1480, FMA_ACBL, "Period 10 Cumulative Budget A", "BUDGET_A_P10_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1481, FMA_ACBL, "Period 11 Cumulative Budget A", "BUDGET_A_P11_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1482, FMA_ACBL, "Period 12 Cumulative Budget A", "BUDGET_A_P12_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        ' Period 13 Cumulative Budget A takes 1483, which is the ID that Cumulative Budget B
        ' continues from further down.
        LoadItem(1483, FMA_ACBL, "Period 13 Cumulative Budget A", "BUDGET_A_P13_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        ' In balances mode only, an FY TOTAL column closes the Budget A group. This is the reverse
        ' of the test at the BMU/BCU block, so FY TOTAL never appears alongside those columns.
        If mParent.ForBalances Then
            ' ID 1500 lies outside the 1471 to 1496 cumulative range, and the matching Budget B
            ' total takes the next ID, 1501.
            LoadItem(1500, FMA_ACBL, "FY TOTAL Budget A", "FY_TOTAL_BUDGET_A", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        End If

        ' Budget B mirrors Budget A with IDs offset by 100, so period n gets 1360 + n (period 9 is
        ' 1369). Field names use the same BUDGET_B_PERIOD_n form.
        LoadItem(1361, FMA_ACBL, "Period 1 Budget B", "BUDGET_B_PERIOD_1", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1362, FMA_ACBL, "Period 2 Budget B", "BUDGET_B_PERIOD_2", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1363, FMA_ACBL, "Period 3 Budget B", "BUDGET_B_PERIOD_3", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1364, FMA_ACBL, "Period 4 Budget B", "BUDGET_B_PERIOD_4", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1365, FMA_ACBL, "Period 5 Budget B", "BUDGET_B_PERIOD_5", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1366, FMA_ACBL, "Period 6 Budget B", "BUDGET_B_PERIOD_6", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1367, FMA_ACBL, "Period 7 Budget B", "BUDGET_B_PERIOD_7", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1368, FMA_ACBL, "Period 8 Budget B", "BUDGET_B_PERIOD_8", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1369, FMA_ACBL, "Period 9 Budget B", "BUDGET_B_PERIOD_9", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1370, FMA_ACBL, "Period 10 Budget B", "BUDGET_B_PERIOD_10", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1371, FMA_ACBL, "Period 11 Budget B", "BUDGET_B_PERIOD_11", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1372, FMA_ACBL, "Period 12 Budget B", "BUDGET_B_PERIOD_12", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1373, FMA_ACBL, "Period 13 Budget B", "BUDGET_B_PERIOD_13", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)

        ' Cumulative Budget B carries on directly from Cumulative Budget A's last ID, 1483, so
        ' period n is 1483 + n (period 1 is 1484 and period 13 is 1496). It does not follow the
        ' 100 offset used between the two non-cumulative blocks.
        LoadItem(1484, FMA_ACBL, "Period 1 Cumulative Budget B", "BUDGET_B_P1_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1485, FMA_ACBL, "Period 2 Cumulative Budget B", "BUDGET_B_P2_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1486, FMA_ACBL, "Period 3 Cumulative Budget B", "BUDGET_B_P3_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1487, FMA_ACBL, "Period 4 Cumulative Budget B", "BUDGET_B_P4_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1488, FMA_ACBL, "Period 5 Cumulative Budget B", "BUDGET_B_P5_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1489, FMA_ACBL, "Period 6 Cumulative Budget B", "BUDGET_B_P6_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1490, FMA_ACBL, "Period 7 Cumulative Budget B", "BUDGET_B_P7_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1491, FMA_ACBL, "Period 8 Cumulative Budget B", "BUDGET_B_P8_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1492, FMA_ACBL, "Period 9 Cumulative Budget B", "BUDGET_B_P9_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1493, FMA_ACBL, "Period 10 Cumulative Budget B", "BUDGET_B_P10_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1494, FMA_ACBL, "Period 11 Cumulative Budget B", "BUDGET_B_P11_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1495, FMA_ACBL, "Period 12 Cumulative Budget B", "BUDGET_B_P12_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        ' Field names here use the BUDGET_B_Pn_CUMULATIVE form, matching Cumulative Budget A
        ' rather than the BUDGET_B_PERIOD_n form of the block above.
        LoadItem(1496, FMA_ACBL, "Period 13 Cumulative Budget B", "BUDGET_B_P13_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        ' This repeats the balances-only test used for Budget A, so the two FY TOTAL columns are
        ' always added together or not at all.
        If mParent.ForBalances Then
            ' This is the method's final call, so in balances mode FY TOTAL Budget B is always the
            ' last column registered. Outside balances mode, the last column is Period 13
            ' Cumulative Budget B.
            LoadItem(1501, FMA_ACBL, "FY TOTAL Budget B", "FY_TOTAL_BUDGET_B", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        End If

    End Sub

End Class
