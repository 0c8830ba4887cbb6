Partial Public Class ucWSODataSets
    Inherits System.Windows.Forms.UserControl

#Region "Nominal Account Balances"

    ''' <summary>
    ''' Makes its LoadItem calls strictly top to bottom and returns nothing, so its whole effect is
    ''' whatever each LoadItem call does with its arguments. ForBalances is read afresh at each of
    ''' its three checks rather than once, so each check sees the value as it is at that moment.
    ''' </summary>
    Private Sub LoadNominalAccountBalances()

        ' Company number uses ddtCompany as its drop-down type and the format string "000". The
        ' company name item that follows has ddtNone, the same code-then-description pattern used
        ' later for reporting line (1225/1232) and budget number (1226/1233).
        LoadItem(FMA_1001, FMA_NABL, "Company Number", "COMPANY_NUMBER", "", ucWSODataSets.DataTypes.flexDTString, "000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtCompany, False, False, False, False, True)
        ' Company name (1002) and account name (1005) are LeftCenter text with no format string,
        ' while the numbered key items beside them are CenterCenter; id 1003 is not passed
        ' anywhere in this method.
        LoadItem(1002, FMA_NABL, "Company Name", "COMPANY_NAME", "", ucWSODataSets.DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' Account number is typed flexDTString like the other key items but carries "0.000000",
        ' the only format string here containing a decimal point. Unlike company number, it passes
        ' ddtNone as its drop-down type.
        LoadItem(FMA_1004, FMA_NABL, "Account Number", "ACCOUNT_NUMBER", "", ucWSODataSets.DataTypes.flexDTString, "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1005, FMA_NABL, "Account Name", "ACCOUNT_NAME", "", ucWSODataSets.DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)

        ' The two items in this block are registered only when ForBalances is False. In that mode
        ' the FY TOTAL items 1500 and 1501 further down are skipped, so each mode adds exactly two
        ' items of its own to the 88 that both share.
        If Not mParent.ForBalances Then
            'only used if for Posting, Income & Expend A/c's.
            LoadItem(1222, FMA_NABL, "Account Currency Symbol", "ACCOUNT_CURRENCY_SYMBOL", "", ucWSODataSets.DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtAnyCurrency, False, False, False, False, True)
            ' Account status is the only call in the method whose thirteenth argument is True;
            ' every other call passes False in that position. All calls, this one included, pass
            ' True as the seventeenth argument.
            LoadItem(1224, FMA_NABL, "Account Status", "ACCOUNT_STATUS", "", ucWSODataSets.DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtStatus, True, False, False, False, True)
        End If

        ' Reporting line uses ddtRepLine and the same "000" format string as company number, so
        ' the two key items differ only in id, names and drop-down type.
        LoadItem(FMA_1225, FMA_NABL, "Reporting Line", "REPORTING_LINE", "", ucWSODataSets.DataTypes.flexDTString, "000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtRepLine, False, False, False, False, True)
        LoadItem(1232, FMA_NABL, "Reporting Line Description", "REPORTING_LINE_DESCRIPTION", "", ucWSODataSets.DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1226, FMA_NABL, "Budget Number", "BUDGET_NUMBER", "", ucWSODataSets.DataTypes.flexDTString, "000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtBudgNum, False, False, False, False, True)
        LoadItem(1233, FMA_NABL, "Budget Number Description", "BUDGET_NUMBER_DESCRIPTION", "", ucWSODataSets.DataTypes.flexDTString, "", C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' Financial year is the last key item and uses ddtFYNomAccPerMvmt with the two-character
        ' format "00". Every item after this one is an amount: RightCenter aligned, with no format
        ' string and no drop-down type.
        LoadItem(FMA_1089, FMA_NABL, "Financial Year", "FINANCIAL_YEAR", "", ucWSODataSets.DataTypes.flexDTString, "00", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtFYNomAccPerMvmt, False, False, False, False, True)

        ' Opening balance is the first flexDTCurrency item. Like every amount call after it, it
        ' passes True as the fourteenth argument, which none of the key or description items
        ' before it does.
        LoadItem(1177, FMA_NABL, "Opening Balance", "OPENING_BALANCE", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)

        ' Period movement ids are 1177 plus the period number, so period 1 is 1178 and period 13
        ' is 1190. The thirteen calls are identical apart from id, display text and column name.
        ' Column names use an unpadded period number, so period 10 is PERIOD_10_MOVEMENT.
        LoadItem(1178, FMA_NABL, "Period 1 Movement", "PERIOD_1_MOVEMENT", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1179, FMA_NABL, "Period 2 Movement", "PERIOD_2_MOVEMENT", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1180, FMA_NABL, "Period 3 Movement", "PERIOD_3_MOVEMENT", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1181, FMA_NABL, "Period 4 Movement", "PERIOD_4_MOVEMENT", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1182, FMA_NABL, "Period 5 Movement", "PERIOD_5_MOVEMENT", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1183, FMA_NABL, "Period 6 Movement", "PERIOD_6_MOVEMENT", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1184, FMA_NABL, "Period 7 Movement", "PERIOD_7_MOVEMENT", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1185, FMA_NABL, "Period 8 Movement", "PERIOD_8_MOVEMENT", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1186, FMA_NABL, "Period 9 Movement", "PERIOD_9_MOVEMENT", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1187, FMA_NABL, "Period 10 Movement", "PERIOD_10_MOVEMENT", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1188, FMA_NABL, "Period 11 Movement", "PERIOD_11_MOVEMENT", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1189, FMA_NABL, "Period 12 Movement", "PERIOD_12_MOVEMENT", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        ' Period 13 closes the movement run, and every period run that follows also has exactly
        ' thirteen items.
        LoadItem(1190, FMA_NABL, "Period 13 Movement", "PERIOD_13_MOVEMENT", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)

        ' Cumulative ids are 1294 plus the period number, so period 1 is 1295 and period 13 is
        ' 1307. Their other arguments match the movement items exactly (flexDTCurrency,
        ' RightCenter, the same flags), so only the id and names tell a movement item from its
        ' cumulative one.
        LoadItem(1295, FMA_NABL, "Period 1 Cumulative", "PERIOD_1_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1296, FMA_NABL, "Period 2 Cumulative", "PERIOD_2_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1297, FMA_NABL, "Period 3 Cumulative", "PERIOD_3_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1298, FMA_NABL, "Period 4 Cumulative", "PERIOD_4_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1299, FMA_NABL, "Period 5 Cumulative", "PERIOD_5_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1300, FMA_NABL, "Period 6 Cumulative", "PERIOD_6_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1301, FMA_NABL, "Period 7 Cumulative", "PERIOD_7_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1302, FMA_NABL, "Period 8 Cumulative", "PERIOD_8_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1303, FMA_NABL, "Period 9 Cumulative", "PERIOD_9_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1304, FMA_NABL, "Period 10 Cumulative", "PERIOD_10_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1305, FMA_NABL, "Period 11 Cumulative", "PERIOD_11_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1306, FMA_NABL, "Period 12 Cumulative", "PERIOD_12_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)
        LoadItem(1307, FMA_NABL, "Period 13 Cumulative", "PERIOD_13_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTCurrency, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, False, True)

        ' Budget A period ids are 1260 plus the period number, running 1261 to 1273. These calls
        ' switch from flexDTCurrency to flexDTDecimal. Unlike the movement and cumulative items,
        ' they pass True as the sixteenth argument as well as the fourteenth, a pairing shared by
        ' every budget item, including both FY totals.
        LoadItem(1261, FMA_NABL, "Period 1 Budget A", "BUDGET_A_PERIOD_1", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1262, FMA_NABL, "Period 2 Budget A", "BUDGET_A_PERIOD_2", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1263, FMA_NABL, "Period 3 Budget A", "BUDGET_A_PERIOD_3", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1264, FMA_NABL, "Period 4 Budget A", "BUDGET_A_PERIOD_4", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1265, FMA_NABL, "Period 5 Budget A", "BUDGET_A_PERIOD_5", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1266, FMA_NABL, "Period 6 Budget A", "BUDGET_A_PERIOD_6", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1267, FMA_NABL, "Period 7 Budget A", "BUDGET_A_PERIOD_7", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1268, FMA_NABL, "Period 8 Budget A", "BUDGET_A_PERIOD_8", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1269, FMA_NABL, "Period 9 Budget A", "BUDGET_A_PERIOD_9", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1270, FMA_NABL, "Period 10 Budget A", "BUDGET_A_PERIOD_10", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1271, FMA_NABL, "Period 11 Budget A", "BUDGET_A_PERIOD_11", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1272, FMA_NABL, "Period 12 Budget A", "BUDGET_A_PERIOD_12", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1273, FMA_NABL, "Period 13 Budget A", "BUDGET_A_PERIOD_13", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)

        ' Cumulative Budget A ids are 1470 plus the period number, running 1471 to 1483. The
        ' column name changes to the BUDGET_A_Pn_CUMULATIVE form, for example
        ' BUDGET_A_P7_CUMULATIVE for period 7, instead of the BUDGET_A_PERIOD_n form used above.
        LoadItem(1471, FMA_NABL, "Period 1 Cumulative Budget A", "BUDGET_A_P1_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1472, FMA_NABL, "Period 2 Cumulative Budget A", "BUDGET_A_P2_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1473, FMA_NABL, "Period 3 Cumulative Budget A", "BUDGET_A_P3_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1474, FMA_NABL, "Period 4 Cumulative Budget A", "BUDGET_A_P4_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1475, FMA_NABL, "Period 5 Cumulative Budget A", "BUDGET_A_P5_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1476, FMA_NABL, "Period 6 Cumulative Budget A", "BUDGET_A_P6_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1477, FMA_NABL, "Period 7 Cumulative Budget A", "BUDGET_A_P7_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1478, FMA_NABL, "Period 8 Cumulative Budget A", "BUDGET_A_P8_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1479, FMA_NABL, "Period 9 Cumulative Budget A", "BUDGET_A_P9_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1480, FMA_NABL, "Period 10 Cumulative Budget A", "BUDGET_A_P10_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1481, FMA_NABL, "Period 11 Cumulative Budget A", "BUDGET_A_P11_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1482, FMA_NABL, "Period 12 Cumulative Budget A", "BUDGET_A_P12_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1483, FMA_NABL, "Period 13 Cumulative Budget A", "BUDGET_A_P13_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)

        ' Second ForBalances check. Only in balances mode is a full-year Budget A total
        ' registered, with id 1500, placed after the thirteenth cumulative Budget A call and
        ' before any Budget B call.
        If mParent.ForBalances Then
            LoadItem(1500, FMA_NABL, "FY TOTAL Budget A", "FY_TOTAL_BUDGET_A", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        End If

        ' Budget B period ids mirror Budget A at an offset of 100. Period n is 1360 plus n, so
        ' period 1 is 1361 against Budget A's 1261, and period 13 is 1373 against 1273. All other
        ' arguments are the same as for Budget A.
        LoadItem(1361, FMA_NABL, "Period 1 Budget B", "BUDGET_B_PERIOD_1", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1362, FMA_NABL, "Period 2 Budget B", "BUDGET_B_PERIOD_2", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1363, FMA_NABL, "Period 3 Budget B", "BUDGET_B_PERIOD_3", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1364, FMA_NABL, "Period 4 Budget B", "BUDGET_B_PERIOD_4", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1365, FMA_NABL, "Period 5 Budget B", "BUDGET_B_PERIOD_5", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1366, FMA_NABL, "Period 6 Budget B", "BUDGET_B_PERIOD_6", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1367, FMA_NABL, "Period 7 Budget B", "BUDGET_B_PERIOD_7", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1368, FMA_NABL, "Period 8 Budget B", "BUDGET_B_PERIOD_8", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1369, FMA_NABL, "Period 9 Budget B", "BUDGET_B_PERIOD_9", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1370, FMA_NABL, "Period 10 Budget B", "BUDGET_B_PERIOD_10", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1371, FMA_NABL, "Period 11 Budget B", "BUDGET_B_PERIOD_11", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1372, FMA_NABL, "Period 12 Budget B", "BUDGET_B_PERIOD_12", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1373, FMA_NABL, "Period 13 Budget B", "BUDGET_B_PERIOD_13", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)

        ' Cumulative Budget B ids continue directly after cumulative Budget A at 1483 plus the
        ' period number. Period 1 is 1484, just past Budget A's 1483, and period 13 is 1496. The
        ' offset of 100 used for the Budget B period items does not apply here.
        LoadItem(1484, FMA_NABL, "Period 1 Cumulative Budget B", "BUDGET_B_P1_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1485, FMA_NABL, "Period 2 Cumulative Budget B", "BUDGET_B_P2_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1486, FMA_NABL, "Period 3 Cumulative Budget B", "BUDGET_B_P3_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1487, FMA_NABL, "Period 4 Cumulative Budget B", "BUDGET_B_P4_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1488, FMA_NABL, "Period 5 Cumulative Budget B", "BUDGET_B_P5_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1489, FMA_NABL, "Period 6 Cumulative Budget B", "BUDGET_B_P6_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1490, FMA_NABL, "Period 7 Cumulative Budget B", "BUDGET_B_P7_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1491, FMA_NABL, "Period 8 Cumulative Budget B", "BUDGET_B_P8_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1492, FMA_NABL, "Period 9 Cumulative Budget B", "BUDGET_B_P9_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1493, FMA_NABL, "Period 10 Cumulative Budget B", "BUDGET_B_P10_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1494, FMA_NABL, "Period 11 Cumulative Budget B", "BUDGET_B_P11_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1495, FMA_NABL, "Period 12 Cumulative Budget B", "BUDGET_B_P12_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        LoadItem(1496, FMA_NABL, "Period 13 Cumulative Budget B", "BUDGET_B_P13_CUMULATIVE", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)

        ' Third ForBalances check, matching the one after Budget A. Id 1501, one above Budget A's
        ' 1500, is the last item registered in balances mode; in the other mode the method ends
        ' after 1496.
        If mParent.ForBalances Then
            LoadItem(1501, FMA_NABL, "FY TOTAL Budget B", "FY_TOTAL_BUDGET_B", "", ucWSODataSets.DataTypes.flexDTDecimal, "", C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, True, False, True, True)
        End If

    End Sub

#End Region

End Class
