Imports C1.Win.C1FlexGrid

Partial Public Class ucWSODataSets
    Inherits System.Windows.Forms.UserControl

#Region "Project Balances - Modified 10/2010"

    ''' <summary>
    ''' Registers every column the project balances dataset can show by calling LoadItem once per
    ''' column, always under FMA_PJBL. Each call passes a numeric ID, a caption, a field name,
    ''' a data type, a format, an alignment, a drop-down type and a row of boolean flags. Control
    ''' runs straight through, and only two tests change the set: mParent.ForBalances and, when that
    ''' is False, DBIsSQLServer. With ForBalances False the method adds three unit columns, for 93
    ''' calls in all; with it True it adds two yearly totals instead, for 92. No literal ID repeats,
    ''' except 1277 and 1274, which sit in mutually exclusive branches.
    ''' </summary>
    Private Sub LoadProjectBalances()
        ' Company number is the only column here passed ddtCompany. Its "000" format and centred
        ' alignment match the other code columns (project, reporting line, budget number,
        ' financial year). Each name or title column that follows a code column is left-aligned,
        ' with an empty format and ddtNone.
        LoadItem(ZENVIVIA_1001, FMA_PJBL, "Company Number", "COMPANY_NUMBER", "", DataTypes.flexDTString, "000", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtCompany, False, False, False, False, True)
        ' Of the six booleans after the drop-down type, the first is False in every call in this
        ' method. The second is True only from Opening Balance on. The third is True only for the
        ' three unit columns, and the fourth only for the Budget A and B columns. The last is
        ' False only in the three calls captioned "N/A".
        LoadItem(1002, FMA_PJBL, "Company Name", "COMPANY_NAME", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

        '2014.03.25: Project Balances will show project instead of salary code
        LoadItem(FMA_1087, FMA_PJBL, "Project", "PROJECT_CODE", "", DataTypes.flexDTString, "0000000", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

        ' Project code and title follow the same code-then-name pattern as company: the code is
        ' centred with the seven-digit "0000000" format, and the title is left-aligned with no
        ' format. As with company, the code's ID is a ZENVIVIA_ constant and the title's is a bare
        ' literal.
        LoadItem(1088, FMA_PJBL, "Project Title", "PROJECT_TITLE", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

        '1. Adding BCU and BMU to both 80-column and 120-column PJBLs  -- 10/6/2010
        If Not (mParent.ForBalances) Then
            ' The BMU and BCU unit fields are loaded only when mParent.ForBalances is False. The
            ' DBIsSQLServer branch changes only their captions and the last flag. BMU_UNIT keeps
            ' ID 1277 with ddtBMU, and BCU_UNIT keeps 1274 with ddtBCU, on either side of the
            ' test.
            If DBIsSQLServer() Then
                ' BMU is loaded before BCU in both branches, even though its ID, 1277, is higher
                ' than BCU's 1274. Both unit calls set the third trailing flag True, which no
                ' column outside the unit group does.
                LoadItem(1277, FMA_PJBL, "Business Management Unit", "BMU_UNIT", "", DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtBMU, False, False, True, False, True)
                LoadItem(1274, FMA_PJBL, "Business Coordination Unit", "BCU_UNIT", "", DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtBCU, False, False, True, False, True)
            Else
                ' When DBIsSQLServer returns False, the same two fields are still registered but
                ' captioned "N/A" and given a final False flag. If an ID, field name or drop-down
                ' type changes, edit both branches, or the two databases will load different
                ' definitions.
                LoadItem(1277, FMA_PJBL, "N/A", "BMU_UNIT", "", DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtBMU, False, False, True, False, False)
                LoadItem(1274, FMA_PJBL, "N/A", "BCU_UNIT", "", DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtBCU, False, False, True, False, False)
            End If
            ' BCU_PERCENT_THIS_YEAR sits outside the database test, so it is loaded whenever
            ' ForBalances is False. It is always captioned "N/A" with the final flag False. It is
            ' the only decimal column before the budgets, and its "0.000" format gives three
            ' places after the point.
            LoadItem(1276, FMA_PJBL, "N/A", "BCU_PERCENT_THIS_YEAR", "", DataTypes.flexDTDecimal, "0.000", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, True, False, False)
        End If

        ' Account number is passed flexDTString with the format "0.000000" and ddtNone. So, unlike
        ' company, reporting line and budget number, it has no drop-down type of its own. Account
        ' name then follows the usual left-aligned, unformatted description pattern.
        LoadItem(ZENVIVIA_1004, FMA_PJBL, "Account Number", "ACCOUNT_NUMBER", "", DataTypes.flexDTString, "0.000000", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1005, FMA_PJBL, "Account Name", "ACCOUNT_NAME", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' Reporting line (ddtRepLine, "000") and budget number (ddtBudgNum, "000000") are each
        ' followed by a description column. Their IDs are not adjacent: 1225 pairs with 1232 and
        ' 1226 with 1233. The ID sequence therefore does not follow the order of the calls.
        LoadItem(ZENVIVIA_1225, FMA_PJBL, "Reporting Line", "REPORTING_LINE", "", DataTypes.flexDTString, "000", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtRepLine, False, False, False, False, True)
        LoadItem(1232, FMA_PJBL, "Reporting Line Description", "REPORTING_LINE_TITLE", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1226, FMA_PJBL, "Budget Number", "BUDGET_NUMBER", "", DataTypes.flexDTString, "000000", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtBudgNum, False, False, False, False, True)
        LoadItem(1233, FMA_PJBL, "Budget Number Description", "BUDGET_NUMBER_DESCRIPTION", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' Financial year is the only call here with ddtFYProjBal. Its two-digit "00" format closes
        ' the descriptive columns; every call after it is a right-aligned amount with ddtNone.
        LoadItem(FMA_1089, FMA_PJBL, "Financial Year", "FINANCIAL_YEAR", "", DataTypes.flexDTString, "00", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtFYProjBal, False, False, False, False, True)
        ' The actual figures (opening balance, thirteen movements and thirteen cumulatives) are
        ' all flexDTCurrency with an empty format. Every Budget A and B column further down is
        ' flexDTDecimal, so the two groups differ in data type even though their alignment and
        ' drop-down type match.
        LoadItem(1177, FMA_PJBL, "Opening Balance", "OPENING_BALANCE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        ' Captions read "Period N Balance" while the field names are PERIOD_N_MOVEMENT. Caption
        ' and field are separate literals in each call, so changing one leaves the other as it
        ' was. The IDs are 1177 plus the period number: period 1 is 1178 and period 13 is 1190.
        LoadItem(1178, FMA_PJBL, "Period 1 Balance", "PERIOD_1_MOVEMENT", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1179, FMA_PJBL, "Period 2 Balance", "PERIOD_2_MOVEMENT", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1180, FMA_PJBL, "Period 3 Balance", "PERIOD_3_MOVEMENT", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1181, FMA_PJBL, "Period 4 Balance", "PERIOD_4_MOVEMENT", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1182, FMA_PJBL, "Period 5 Balance", "PERIOD_5_MOVEMENT", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1183, FMA_PJBL, "Period 6 Balance", "PERIOD_6_MOVEMENT", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1184, FMA_PJBL, "Period 7 Balance", "PERIOD_7_MOVEMENT", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1185, FMA_PJBL, "Period 8 Balance", "PERIOD_8_MOVEMENT", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1186, FMA_PJBL, "Period 9 Balance", "PERIOD_9_MOVEMENT", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1187, FMA_PJBL, "Period 10 Balance", "PERIOD_10_MOVEMENT", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1188, FMA_PJBL, "Period 11 Balance", "PERIOD_11_MOVEMENT", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        'ENHANCEMENT (07/27/2009): BUDGETING EXTENSION 13 PERIODS
        LoadItem(1189, FMA_PJBL, "Period 12 Balance", "PERIOD_12_MOVEMENT", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        ' Period 13 closes the movement run at ID 1190. The cumulative run does not continue from
        ' there but uses its own block starting at 1295, so the ID groups are not contiguous.
        LoadItem(1190, FMA_PJBL, "Period 13 Balance", "PERIOD_13_MOVEMENT", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)

        '2013.01.28	Cumulative for PJBA and PJBL
        LoadItem(1295, FMA_PJBL, "Period 1 Cumulative", "PERIOD_1_CUMULATIVE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        ' Cumulative IDs are 1294 plus the period number; for example, period 2 gives 1296 and
        ' period 13 gives 1307. Type, alignment and flags are the same as for the movement
        ' columns.
        LoadItem(1296, FMA_PJBL, "Period 2 Cumulative", "PERIOD_2_CUMULATIVE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1297, FMA_PJBL, "Period 3 Cumulative", "PERIOD_3_CUMULATIVE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1298, FMA_PJBL, "Period 4 Cumulative", "PERIOD_4_CUMULATIVE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1299, FMA_PJBL, "Period 5 Cumulative", "PERIOD_5_CUMULATIVE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1300, FMA_PJBL, "Period 6 Cumulative", "PERIOD_6_CUMULATIVE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1301, FMA_PJBL, "Period 7 Cumulative", "PERIOD_7_CUMULATIVE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1302, FMA_PJBL, "Period 8 Cumulative", "PERIOD_8_CUMULATIVE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1303, FMA_PJBL, "Period 9 Cumulative", "PERIOD_9_CUMULATIVE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1304, FMA_PJBL, "Period 10 Cumulative", "PERIOD_10_CUMULATIVE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1305, FMA_PJBL, "Period 11 Cumulative", "PERIOD_11_CUMULATIVE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1306, FMA_PJBL, "Period 12 Cumulative", "PERIOD_12_CUMULATIVE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        ' Each cumulative is loaded as its own PERIOD_n_CUMULATIVE field. Nothing in this method
        ' derives it from the movement columns, so the value shown is whatever that field holds.
        LoadItem(1307, FMA_PJBL, "Period 13 Cumulative", "PERIOD_13_CUMULATIVE", "", DataTypes.flexDTCurrency, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)

        'ENHANCEMENT (07/27/2009): BUDGETING EXTENSION 13 PERIODS
        LoadItem(1261, FMA_PJBL, "Period 1 Budget A", "BUDGET_A_PERIOD_1", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        ' Budget A IDs are 1260 plus the period number, running from 1261 for period 1 to 1273 for
        ' period 13. Every budget call sets the fourth trailing flag True, which separates these
        ' columns from the currency actuals above.
        LoadItem(1262, FMA_PJBL, "Period 2 Budget A", "BUDGET_A_PERIOD_2", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1263, FMA_PJBL, "Period 3 Budget A", "BUDGET_A_PERIOD_3", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1264, FMA_PJBL, "Period 4 Budget A", "BUDGET_A_PERIOD_4", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1265, FMA_PJBL, "Period 5 Budget A", "BUDGET_A_PERIOD_5", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1266, FMA_PJBL, "Period 6 Budget A", "BUDGET_A_PERIOD_6", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1267, FMA_PJBL, "Period 7 Budget A", "BUDGET_A_PERIOD_7", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1268, FMA_PJBL, "Period 8 Budget A", "BUDGET_A_PERIOD_8", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1269, FMA_PJBL, "Period 9 Budget A", "BUDGET_A_PERIOD_9", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1270, FMA_PJBL, "Period 10 Budget A", "BUDGET_A_PERIOD_10", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1271, FMA_PJBL, "Period 11 Budget A", "BUDGET_A_PERIOD_11", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1272, FMA_PJBL, "Period 12 Budget A", "BUDGET_A_PERIOD_12", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1273, FMA_PJBL, "Period 13 Budget A", "BUDGET_A_PERIOD_13", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)

        ' Cumulative Budget A IDs are 1470 plus the period number, so period 1 is 1471 and period
        ' 13 is 1483. The field names use the shorter BUDGET_A_Pn_CUMULATIVE pattern, not
        ' BUDGET_A_PERIOD_n, so a search for one pattern will not find the other.
        LoadItem(1471, FMA_PJBL, "Period 1 Cumulative Budget A", "BUDGET_A_P1_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1472, FMA_PJBL, "Period 2 Cumulative Budget A", "BUDGET_A_P2_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1473, FMA_PJBL, "Period 3 Cumulative Budget A", "BUDGET_A_P3_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1474, FMA_PJBL, "Period 4 Cumulative Budget A", "BUDGET_A_P4_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1475, FMA_PJBL, "Period 5 Cumulative Budget A", "BUDGET_A_P5_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1476, FMA_PJBL, "Period 6 Cumulative Budget A", "BUDGET_A_P6_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1477, FMA_PJBL, "Period 7 Cumulative Budget A", "BUDGET_A_P7_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1478, FMA_PJBL, "Period 8 Cumulative Budget A", "BUDGET_A_P8_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1479, FMA_PJBL, "Period 9 Cumulative Budget A", "BUDGET_A_P9_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1480, FMA_PJBL, "Period 10 Cumulative Budget A", "BUDGET_A_P10_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1481, FMA_PJBL, "Period 11 Cumulative Budget A", "BUDGET_A_P11_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1482, FMA_PJBL, "Period 12 Cumulative Budget A", "BUDGET_A_P12_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1483, FMA_PJBL, "Period 13 Cumulative Budget A", "BUDGET_A_P13_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)

        ' The Budget A yearly total is loaded only when ForBalances is True. It sits after the
        ' thirteenth cumulative Budget A call and before Budget B, with the same type and flags as
        ' the other budget columns. The totals are gated on True and the unit columns on False, so
        ' each run gets exactly one of those groups.
        If mParent.ForBalances Then
            LoadItem(1500, FMA_PJBL, "FY TOTAL Budget A", "FY_TOTAL_BUDGET_A", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        End If

        ' Budget B IDs are the Budget A ID plus 100; for example, period 1 goes from 1261 to 1361
        ' and period 13 from 1273 to 1373. Types, formats and flags match Budget A exactly.
        LoadItem(1361, FMA_PJBL, "Period 1 Budget B", "BUDGET_B_PERIOD_1", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1362, FMA_PJBL, "Period 2 Budget B", "BUDGET_B_PERIOD_2", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1363, FMA_PJBL, "Period 3 Budget B", "BUDGET_B_PERIOD_3", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1364, FMA_PJBL, "Period 4 Budget B", "BUDGET_B_PERIOD_4", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1365, FMA_PJBL, "Period 5 Budget B", "BUDGET_B_PERIOD_5", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1366, FMA_PJBL, "Period 6 Budget B", "BUDGET_B_PERIOD_6", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1367, FMA_PJBL, "Period 7 Budget B", "BUDGET_B_PERIOD_7", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1368, FMA_PJBL, "Period 8 Budget B", "BUDGET_B_PERIOD_8", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1369, FMA_PJBL, "Period 9 Budget B", "BUDGET_B_PERIOD_9", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1370, FMA_PJBL, "Period 10 Budget B", "BUDGET_B_PERIOD_10", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1371, FMA_PJBL, "Period 11 Budget B", "BUDGET_B_PERIOD_11", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1372, FMA_PJBL, "Period 12 Budget B", "BUDGET_B_PERIOD_12", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1373, FMA_PJBL, "Period 13 Budget B", "BUDGET_B_PERIOD_13", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)

        ' Cumulative Budget B IDs carry on straight after cumulative Budget A's last ID: they are
        ' 1483 plus the period number, running from 1484 for period 1 to 1496 for period 13. The
        ' field names follow the BUDGET_B_Pn_CUMULATIVE pattern.
        LoadItem(1484, FMA_PJBL, "Period 1 Cumulative Budget B", "BUDGET_B_P1_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1485, FMA_PJBL, "Period 2 Cumulative Budget B", "BUDGET_B_P2_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1486, FMA_PJBL, "Period 3 Cumulative Budget B", "BUDGET_B_P3_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1487, FMA_PJBL, "Period 4 Cumulative Budget B", "BUDGET_B_P4_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1488, FMA_PJBL, "Period 5 Cumulative Budget B", "BUDGET_B_P5_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1489, FMA_PJBL, "Period 6 Cumulative Budget B", "BUDGET_B_P6_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1490, FMA_PJBL, "Period 7 Cumulative Budget B", "BUDGET_B_P7_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1491, FMA_PJBL, "Period 8 Cumulative Budget B", "BUDGET_B_P8_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1492, FMA_PJBL, "Period 9 Cumulative Budget B", "BUDGET_B_P9_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1493, FMA_PJBL, "Period 10 Cumulative Budget B", "BUDGET_B_P10_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1494, FMA_PJBL, "Period 11 Cumulative Budget B", "BUDGET_B_P11_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1495, FMA_PJBL, "Period 12 Cumulative Budget B", "BUDGET_B_P12_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1496, FMA_PJBL, "Period 13 Cumulative Budget B", "BUDGET_B_P13_CUMULATIVE", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)

        ' The Budget B total uses ID 1501, next to Budget A's 1500. It is gated by the same
        ' ForBalances test, so the two yearly totals are always loaded together or not at all.
        If mParent.ForBalances Then
            LoadItem(1501, FMA_PJBL, "FY TOTAL Budget B", "FY_TOTAL_BUDGET_B", "", DataTypes.flexDTDecimal, "", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        End If


    End Sub

#End Region

End Class
