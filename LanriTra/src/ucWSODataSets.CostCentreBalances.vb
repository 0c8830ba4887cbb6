Imports fma_apps_functions.MyGlobals
Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms
Imports fma_apps_functions

Partial Public Class ucWSODataSets
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Builds the full column list for the FMA_CCBL dataset by calling LoadItem once per column.
    ''' Each call passes, by position, an item id, the dataset constant, a caption, a field name, a
    ''' ucWSODataSets.DataTypes value, an optional format mask, a TextAlignEnum alignment, a
    ''' clsWSOCombos drop-down type and several trailing Boolean flags. The method keeps no state of
    ''' its own and returns nothing. Every choice it makes comes from two reads, mParent.ForBalances
    ''' and DBIsSQLServer(), so mParent must be set before it runs. Ninety calls always run; the
    ''' ForBalances False path adds three unit columns for 93 calls, and the True path adds two FY
    ''' totals for 92.
    ''' </summary>
    Private Sub LoadCostCentreBalances()
        ' Arguments are positional, and skipped slots are left empty with bare commas, so adding
        ' or dropping one comma moves every later value into a different parameter of LoadItem. A
        ' named constant such as FMA_1001 fills the id slot on five key columns: company number,
        ' cost centre, account number, reporting line and financial year. Every other column
        ' passes a literal id.
        LoadItem(FMA_1001, FMA_CCBL, "Company Number", "COMPANY_NUMBER", , ucWSODataSets.DataTypes.flexDTString, "000", TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtCompany, , , , , True)
        ' Title columns pass no format mask and align left, while their code columns carry a
        ' zero-padded mask and are centred. The same pairing repeats for cost centre, account,
        ' reporting line and budget number.
        LoadItem(1002, FMA_CCBL, "Company Name", "COMPANY_NAME", , ucWSODataSets.DataTypes.flexDTString, , TextAlignEnum.LeftCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , , , , True)
        ' The mask "00000" pads the cost centre to five digits, as "000" does for the company
        ' number above. Both go with a string data type, so the mask is the only place in these
        ' calls where the digit count appears.
        LoadItem(FMA_1096, FMA_CCBL, "Cost Centre", "COST_CENTRE", , ucWSODataSets.DataTypes.flexDTString, "00000", TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , , , , True)
        ' Like every descriptive column here, the title pair leaves the fourteenth to sixteenth
        ' slots empty and passes True last.
        LoadItem(1097, FMA_CCBL, "Cost Centre Title", "COST_CENTRE_TITLE", , ucWSODataSets.DataTypes.flexDTString, , TextAlignEnum.LeftCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , , , , True)
        ' Only the False side of ForBalances adds the BMU, BCU and percentage columns, so these
        ' three items exist only outside balance mode. The later If blocks do the reverse and add
        ' FY totals only inside it.
        If mParent.ForBalances = False Then

            ' Both branches register the same ids, 1277 and 1274, and the same field names, so the
            ' items exist whatever the database. Only the caption and the last Boolean argument
            ' depend on DBIsSQLServer().
            If DBIsSQLServer() Then
                ' On SQL Server the units get real captions and True as the final argument, like
                ' nearly every other column. They also pass True in the fifteenth slot, a flag
                ' they share only with the percentage column below.
                LoadItem(1277, FMA_CCBL, "Business Management Unit", "BMU_UNIT", , ucWSODataSets.DataTypes.flexDTString, , TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtBMU, , , True, , True)
                LoadItem(1274, FMA_CCBL, "Business Coordination Unit", "BCU_UNIT", , ucWSODataSets.DataTypes.flexDTString, , TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtBCU, , , True, , True)
            Else
                ' On any other database the captions become "N/A" and the final argument becomes
                ' False, while the ddtBMU and ddtBCU drop-down types are still passed. Whatever
                ' LoadItem does with that last flag therefore differs between databases for these
                ' two columns only.
                LoadItem(1277, FMA_CCBL, "N/A", "BMU_UNIT", , ucWSODataSets.DataTypes.flexDTString, , TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtBMU, , , True, , False)
                LoadItem(1274, FMA_CCBL, "N/A", "BCU_UNIT", , ucWSODataSets.DataTypes.flexDTString, , TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtBCU, , , True, , False)
            End If
            ' The percentage column sits outside the database test, so whenever ForBalances is
            ' False it gets the "N/A" caption and a False final argument. It is the only decimal
            ' column here with a mask, "0.000", giving three decimal places.
            LoadItem(1276, FMA_CCBL, "N/A", "BCU_PERCENT_THIS_YEAR", , ucWSODataSets.DataTypes.flexDTDecimal, "0.000", TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , , True, , False)
        End If
        ' The account number passes the mask "0.000000" together with the string data type, and
        ' both go to LoadItem unchanged, as for the other code columns.
        LoadItem(FMA_1004, FMA_CCBL, "Account Number", "ACCOUNT_NUMBER", , ucWSODataSets.DataTypes.flexDTString, "0.000000", TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , , , , True)
        LoadItem(1005, FMA_CCBL, "Account Name", "ACCOUNT_NAME", , ucWSODataSets.DataTypes.flexDTString, , TextAlignEnum.LeftCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , , , , True)
        ' Reporting line, budget number and financial year are, with company number, the code
        ' columns that get a drop-down type. Cost centre and account number pass ddtNone, like
        ' every title and amount column.
        LoadItem(FMA_1225, FMA_CCBL, "Reporting Line", "REPORTING_LINE", , ucWSODataSets.DataTypes.flexDTString, "000", TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtRepLine, , , , , True)
        LoadItem(1232, FMA_CCBL, "Reporting Line Description", "REPORTING_LINE_TITLE", , ucWSODataSets.DataTypes.flexDTString, , TextAlignEnum.LeftCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , , , , True)
        ' The budget number takes the six-digit mask "000000" and the ddtBudgNum drop-down type.
        LoadItem(1226, FMA_CCBL, "Budget Number", "BUDGET_NUMBER", , ucWSODataSets.DataTypes.flexDTString, "000000", TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtBudgNum, , , , , True)
        LoadItem(1233, FMA_CCBL, "Budget Number Description", "BUDGET_NUMBER_DESCRIPTION", , ucWSODataSets.DataTypes.flexDTString, , TextAlignEnum.LeftCenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , , , , True)
        ' The financial year takes the two-digit mask "00" and the ddtFYCCBal drop-down type. It
        ' is the last descriptive column; every call after it defines an amount.
        LoadItem(FMA_1089, FMA_CCBL, "Financial Year", "FINANCIAL_YEAR", , ucWSODataSets.DataTypes.flexDTString, "00", TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtFYCCBal, , , , , True)
        ' From here on, every amount column passes True in the fourteenth slot, a flag no
        ' descriptive column sets. The opening balance, the movement columns and the cumulative
        ' columns are all typed flexDTCurrency and pass no mask.
        LoadItem(1177, FMA_CCBL, "Opening Balance", "OPENING_BALANCE", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        ' Movement ids run consecutively from 1178, so period n uses 1177 + n; period 7 gives
        ' 1184, which matches the PERIOD_7_MOVEMENT call below. The captions use the word Balance
        ' for these PERIOD_n_MOVEMENT fields.
        LoadItem(1178, FMA_CCBL, "Period 1 Balance", "PERIOD_1_MOVEMENT", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1179, FMA_CCBL, "Period 2 Balance", "PERIOD_2_MOVEMENT", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1180, FMA_CCBL, "Period 3 Balance", "PERIOD_3_MOVEMENT", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1181, FMA_CCBL, "Period 4 Balance", "PERIOD_4_MOVEMENT", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1182, FMA_CCBL, "Period 5 Balance", "PERIOD_5_MOVEMENT", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1183, FMA_CCBL, "Period 6 Balance", "PERIOD_6_MOVEMENT", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1184, FMA_CCBL, "Period 7 Balance", "PERIOD_7_MOVEMENT", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1185, FMA_CCBL, "Period 8 Balance", "PERIOD_8_MOVEMENT", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1186, FMA_CCBL, "Period 9 Balance", "PERIOD_9_MOVEMENT", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1187, FMA_CCBL, "Period 10 Balance", "PERIOD_10_MOVEMENT", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1188, FMA_CCBL, "Period 11 Balance", "PERIOD_11_MOVEMENT", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1189, FMA_CCBL, "Period 12 Balance", "PERIOD_12_MOVEMENT", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        ' Period 13 closes the movement block at 1190. The next block does not continue from 1191
        ' but starts at 1295.
        LoadItem(1190, FMA_CCBL, "Period 13 Balance", "PERIOD_13_MOVEMENT", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        ' Cumulative ids follow the same pattern from 1295, with period n at 1294 + n, so period
        ' 13 lands on 1307. Each call matches its movement counterpart argument for argument,
        ' except for the id, caption and field name.
        LoadItem(1295, FMA_CCBL, "Period 1 Cumulative", "PERIOD_1_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1296, FMA_CCBL, "Period 2 Cumulative", "PERIOD_2_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1297, FMA_CCBL, "Period 3 Cumulative", "PERIOD_3_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1298, FMA_CCBL, "Period 4 Cumulative", "PERIOD_4_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1299, FMA_CCBL, "Period 5 Cumulative", "PERIOD_5_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1300, FMA_CCBL, "Period 6 Cumulative", "PERIOD_6_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1301, FMA_CCBL, "Period 7 Cumulative", "PERIOD_7_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1302, FMA_CCBL, "Period 8 Cumulative", "PERIOD_8_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1303, FMA_CCBL, "Period 9 Cumulative", "PERIOD_9_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1304, FMA_CCBL, "Period 10 Cumulative", "PERIOD_10_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1305, FMA_CCBL, "Period 11 Cumulative", "PERIOD_11_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        LoadItem(1306, FMA_CCBL, "Period 12 Cumulative", "PERIOD_12_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        ' Period 13 is the last currency-typed column; every amount column after it is typed
        ' flexDTDecimal.
        LoadItem(1307, FMA_CCBL, "Period 13 Cumulative", "PERIOD_13_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTCurrency, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , , True)
        ' Budget A columns switch to flexDTDecimal and add True in the sixteenth slot, the one
        ' flag that sets every budget column apart from the currency columns above. Period n uses
        ' 1260 + n; for example, period 13 is 1273.
        LoadItem(1261, FMA_CCBL, "Period 1 Budget A", "BUDGET_A_PERIOD_1", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1262, FMA_CCBL, "Period 2 Budget A", "BUDGET_A_PERIOD_2", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1263, FMA_CCBL, "Period 3 Budget A", "BUDGET_A_PERIOD_3", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1264, FMA_CCBL, "Period 4 Budget A", "BUDGET_A_PERIOD_4", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1265, FMA_CCBL, "Period 5 Budget A", "BUDGET_A_PERIOD_5", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1266, FMA_CCBL, "Period 6 Budget A", "BUDGET_A_PERIOD_6", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1267, FMA_CCBL, "Period 7 Budget A", "BUDGET_A_PERIOD_7", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1268, FMA_CCBL, "Period 8 Budget A", "BUDGET_A_PERIOD_8", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1269, FMA_CCBL, "Period 9 Budget A", "BUDGET_A_PERIOD_9", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1270, FMA_CCBL, "Period 10 Budget A", "BUDGET_A_PERIOD_10", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1271, FMA_CCBL, "Period 11 Budget A", "BUDGET_A_PERIOD_11", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1272, FMA_CCBL, "Period 12 Budget A", "BUDGET_A_PERIOD_12", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1273, FMA_CCBL, "Period 13 Budget A", "BUDGET_A_PERIOD_13", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        ' Cumulative Budget A field names take the form BUDGET_A_Pn_CUMULATIVE rather than
        ' BUDGET_A_PERIOD_n. Their ids are 1470 + n, so period 1 is 1471 and period 13 is 1483.
        LoadItem(1471, FMA_CCBL, "Period 1 Cumulative Budget A", "BUDGET_A_P1_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1472, FMA_CCBL, "Period 2 Cumulative Budget A", "BUDGET_A_P2_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1473, FMA_CCBL, "Period 3 Cumulative Budget A", "BUDGET_A_P3_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1474, FMA_CCBL, "Period 4 Cumulative Budget A", "BUDGET_A_P4_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1475, FMA_CCBL, "Period 5 Cumulative Budget A", "BUDGET_A_P5_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1476, FMA_CCBL, "Period 6 Cumulative Budget A", "BUDGET_A_P6_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1477, FMA_CCBL, "Period 7 Cumulative Budget A", "BUDGET_A_P7_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1478, FMA_CCBL, "Period 8 Cumulative Budget A", "BUDGET_A_P8_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1479, FMA_CCBL, "Period 9 Cumulative Budget A", "BUDGET_A_P9_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1480, FMA_CCBL, "Period 10 Cumulative Budget A", "BUDGET_A_P10_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1481, FMA_CCBL, "Period 11 Cumulative Budget A", "BUDGET_A_P11_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1482, FMA_CCBL, "Period 12 Cumulative Budget A", "BUDGET_A_P12_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        ' This is the last Budget A call that runs in both modes; only the optional FY total below
        ' can follow it before Budget B begins.
        LoadItem(1483, FMA_CCBL, "Period 13 Cumulative Budget A", "BUDGET_A_P13_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        ' The FY total is added only in balance mode, the reverse of the earlier test that adds
        ' the unit columns only outside it. Placing it here puts it after the last cumulative
        ' Budget A column and before Budget B.
        If mParent.ForBalances Then
            ' Id 1500, and 1501 for the Budget B total, sit just past the cumulative Budget B
            ' range, which ends at 1496. The call uses the same flag pattern as the period budget
            ' columns.
            LoadItem(1500, FMA_CCBL, "FY TOTAL Budget A", "FY_TOTAL_BUDGET_A", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        End If
        ' Budget B mirrors Budget A call for call, with the same type, alignment and flags. Its
        ' ids are 1360 + n for period n, so period 5 is 1365. Keeping the two sets alike means
        ' changing both together.
        LoadItem(1361, FMA_CCBL, "Period 1 Budget B", "BUDGET_B_PERIOD_1", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1362, FMA_CCBL, "Period 2 Budget B", "BUDGET_B_PERIOD_2", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1363, FMA_CCBL, "Period 3 Budget B", "BUDGET_B_PERIOD_3", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1364, FMA_CCBL, "Period 4 Budget B", "BUDGET_B_PERIOD_4", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1365, FMA_CCBL, "Period 5 Budget B", "BUDGET_B_PERIOD_5", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1366, FMA_CCBL, "Period 6 Budget B", "BUDGET_B_PERIOD_6", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1367, FMA_CCBL, "Period 7 Budget B", "BUDGET_B_PERIOD_7", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1368, FMA_CCBL, "Period 8 Budget B", "BUDGET_B_PERIOD_8", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1369, FMA_CCBL, "Period 9 Budget B", "BUDGET_B_PERIOD_9", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1370, FMA_CCBL, "Period 10 Budget B", "BUDGET_B_PERIOD_10", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1371, FMA_CCBL, "Period 11 Budget B", "BUDGET_B_PERIOD_11", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1372, FMA_CCBL, "Period 12 Budget B", "BUDGET_B_PERIOD_12", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1373, FMA_CCBL, "Period 13 Budget B", "BUDGET_B_PERIOD_13", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        ' Cumulative Budget B ids start at 1484, right after cumulative Budget A ended at 1483, so
        ' the two cumulative budget ranges are contiguous. Period n of Budget B is 1483 + n; for
        ' example, period 13 is 1496.
        LoadItem(1484, FMA_CCBL, "Period 1 Cumulative Budget B", "BUDGET_B_P1_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1485, FMA_CCBL, "Period 2 Cumulative Budget B", "BUDGET_B_P2_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1486, FMA_CCBL, "Period 3 Cumulative Budget B", "BUDGET_B_P3_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1487, FMA_CCBL, "Period 4 Cumulative Budget B", "BUDGET_B_P4_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1488, FMA_CCBL, "Period 5 Cumulative Budget B", "BUDGET_B_P5_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1489, FMA_CCBL, "Period 6 Cumulative Budget B", "BUDGET_B_P6_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1490, FMA_CCBL, "Period 7 Cumulative Budget B", "BUDGET_B_P7_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1491, FMA_CCBL, "Period 8 Cumulative Budget B", "BUDGET_B_P8_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1492, FMA_CCBL, "Period 9 Cumulative Budget B", "BUDGET_B_P9_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1493, FMA_CCBL, "Period 10 Cumulative Budget B", "BUDGET_B_P10_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1494, FMA_CCBL, "Period 11 Cumulative Budget B", "BUDGET_B_P11_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        LoadItem(1495, FMA_CCBL, "Period 12 Cumulative Budget B", "BUDGET_B_P12_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        ' Outside balance mode this is the final call, so the cumulative period 13 Budget B column
        ' is the last item registered for FMA_CCBL.
        LoadItem(1496, FMA_CCBL, "Period 13 Cumulative Budget B", "BUDGET_B_P13_CUMULATIVE", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        ' This is the same ForBalances test as for Budget A, so the two FY totals always appear or
        ' are absent together. In balance mode they raise the call count from 90 to 92.
        If mParent.ForBalances Then
            ' In balance mode the Budget B total is the last item registered, following the full
            ' Budget B block, just as the Budget A total follows its own block.
            LoadItem(1501, FMA_CCBL, "FY TOTAL Budget B", "FY_TOTAL_BUDGET_B", , ucWSODataSets.DataTypes.flexDTDecimal, , TextAlignEnum.rightcenter, , , , clsWSOCombos.DropDownTypes.ddtNone, , True, , True, True)
        End If
    End Sub

End Class
