Public Class clsWSOBuildSQL

    ''' <summary>
    ''' Pairs a table joined into the query with the table it is reached from: ToTable is the table
    ''' added, and FromTable is its via table or, when none is given, the base table held in
    ''' mTables(1).
    ''' </summary>
    Private Structure typTable
        Dim FromTable As String
        Dim ToTable As String
    End Structure

    ''' <summary>
    ''' Tables the query touches, filled by SQLTables while SQLSelect runs and read by SQLFrom and
    ''' SQLWhere; slot 0 is never used, slot 1 always holds the base table and each later slot a
    ''' distinct ToTable.
    ''' </summary>
    Dim mTables() As typTable
    ''' <summary>
    ''' Set by SQLSelect when any selected item is flagged BCU_BMU; together with mblnBCU and
    ''' mblnBMU it picks which budget function or "2" view GetSQL substitutes.
    ''' </summary>
    Dim mblnBCU_BMU As Boolean
    Dim mblnBCU As Boolean
    Dim mblnBMU As Boolean
    ''' <summary>
    ''' Set when any selected item is flagged Budgets; it switches GetSQL from balance views to
    ''' budget views or functions.
    ''' </summary>
    Dim mblnBudgets As Boolean
    ''' <summary>
    ''' Set when any selected item is summed, so GetSQL adds a GROUP BY over every column that is
    ''' not summed.
    ''' </summary>
    Dim mblnGroup As Boolean
    Dim mstrCount As String
    ''' <summary>
    ''' Lowest and highest company and year values from the include filter grid, gathered by
    ''' SQLFilter; they become the four quoted arguments of the SQL Server budget functions.
    ''' </summary>
    Dim mstrCompany As String
    Dim mstrCompany2 As String
    Dim mstrYear As String
    Dim mstrYear2 As String

    ''' <summary>
    ''' Holds the text returned by the last GetSQL call, readable from outside afterwards.
    ''' </summary>
    Public gstrSQL As String

    ''' <summary>
    ''' The enquiry control whose item, column and filter grids drive every part of the query;
    ''' SetParent must be called before GetSQL, since every builder reads through this field.
    ''' </summary>
    Dim mParent As ucFMAWSO

    Public WriteOnly Property SetParent As ucFMAWSO
        Set(ByVal NewObject As ucFMAWSO)
            mParent = NewObject
        End Set
    End Property

    ''' <summary>
    ''' Builds the full query from the parent's current state. Order matters: SQLSelect fills
    ''' mTables and the flags, so it must run before SQLFrom, SQLWhere and SQLGroup, and the budget
    ''' swap runs last because it rewrites table names in the finished text.
    ''' </summary>
    Friend Function GetSQL(ByVal Count As String, Optional ByVal Refresh As Boolean = False) As String
        Dim strSQL As String = ""
        Dim strSelect As String = ""
        Dim strFrom As String = ""
        Dim strWhere As String = ""
        Dim strGroup As String = ""
        Dim strHaving As String = ""

        ' ReDim without Preserve discards the tables of the previous call; the base table goes in
        ' slot 1 so SQLTables finds it already present and every other table can default to
        ' joining from it.
        ReDim mTables(1)

        mTables(1).ToTable = mParent.mItems(1).Table

        ' The flags are reset here because SQLSelect only ever sets them to True.
        mblnBCU_BMU = False
        mblnBCU = False
        mblnBMU = False
        mblnBudgets = False
        mblnGroup = False

        mstrCount = Count

        ' The company and year bounds are cleared once per query, so every SQLFilter call can
        ' widen them.
        mstrCompany = ""
        mstrCompany2 = ""
        mstrYear = ""
        mstrYear2 = ""

        strSelect = SQLSelect()

        strFrom = SQLFrom()

        strWhere = SQLWhere()

        If mblnGroup Then
            strGroup = SQLGroup()
        End If

        ' The row cap differs by database: SQL Server uses TOP after SELECT, while Oracle uses a
        ' ROWNUM test that must sit first in the WHERE so the filters follow with AND. The
        ' DataSetIds listed get no cap on SQL Server.
        If DBIsSQLServer() Then
            Select Case mParent.DataSetId
                Case 303, 304, 353, 355
                    strSQL = "SELECT " & vbNewLine & strSelect & vbNewLine & "FROM " & vbNewLine & strFrom & vbNewLine
                Case Else
                    ' With MaximumRows of 1000 this gives TOP 1001, and the Oracle branch gives
                    ' ROWNUM < 1002, so both forms return at most one row more than the maximum.
                    strSQL = "SELECT TOP " & MaximumRows(False) + 1 & " " & vbNewLine & strSelect & vbNewLine & "FROM " & vbNewLine & strFrom & vbNewLine
            End Select
            If Len(strWhere) > 0 Then strSQL = strSQL & " WHERE " & vbNewLine & strWhere & vbNewLine
        Else
            strSQL = "SELECT " & vbNewLine & strSelect & vbNewLine & "FROM " & vbNewLine & strFrom & vbNewLine
            ' ROWNUM is tested in the WHERE clause, so on Oracle the cap counts source rows before
            ' GROUP BY, while TOP on SQL Server counts the grouped output rows.
            strSQL = strSQL & "WHERE ROWNUM < " & MaximumRows(False) + 2 & " "
            If Len(strWhere) > 0 Then strSQL = strSQL & "AND " & vbNewLine & strWhere & vbNewLine
        End If

        If Len(strGroup) > 0 Then strSQL = strSQL & "GROUP BY " & vbNewLine & strGroup & vbNewLine

        If mblnBudgets Then
            ' Each bound is wrapped in single quotes with apostrophes doubled; with company "01"
            ' to "05" and no year filter this gives '01','05','',''. The bounds are filled while
            ' SQLWhere runs, so this must come after it.
            Dim strParams As String = "'" & Replace(mstrCompany, "'", "''") & "','" & Replace(mstrCompany2, "'", "''") & "','" & Replace(mstrYear, "'", "''") & "','" & Replace(mstrYear2, "'", "''") & "'"
            Select Case mParent.DataSetId
                ' On SQL Server the view qualifier with its trailing dot is stripped first so
                ' column references become bare names; replacing the view name first would leave
                ' text like FUNCTION(...).COLUMN. The bare view name left in FROM is then replaced
                ' by the function call.
                Case 201
                    If DBIsSQLServer() Then
                        strSQL = strSQL.Replace("FMAVIEW.WSO_NOMINAL_ACCOUNT_BALANCES.", "")
                        strSQL = strSQL.Replace("FMAVIEW.WSO_NOMINAL_ACCOUNT_BALANCES", "FMAVIEW.GET_WSO_NOMINAL_ACCOUNT_BUDGETS2(" & strParams & ")")
                    Else
                        strSQL = strSQL.Replace("FMAVIEW.WSO_NOMINAL_ACCOUNT_BALANCES", "FMAVIEW.WSO_NOMINAL_ACCOUNT_BUDGETS")
                    End If
                Case 452
                    If DBIsSQLServer() Then
                        strSQL = strSQL.Replace("FMAVIEW.WSO_COST_CENTRE_BALANCES.", "")
                        ' The function suffix comes from the BCU/BMU flags: both set gives 5, only
                        ' BCU gives 4, BMU alone or neither gives 3, and no BCU_BMU item at all
                        ' gives 2. Oracle instead swaps in a budget view that takes no arguments.
                        If mblnBCU_BMU Then
                            If mblnBCU And mblnBMU Then
                                strSQL = strSQL.Replace("FMAVIEW.WSO_COST_CENTRE_BALANCES", "FMAVIEW.GET_WSO_COST_CENTRE_BUDGETS5(" & strParams & ")")
                            ElseIf mblnBCU Then
                                strSQL = strSQL.Replace("FMAVIEW.WSO_COST_CENTRE_BALANCES", "FMAVIEW.GET_WSO_COST_CENTRE_BUDGETS4(" & strParams & ")")
                            Else
                                strSQL = strSQL.Replace("FMAVIEW.WSO_COST_CENTRE_BALANCES", "FMAVIEW.GET_WSO_COST_CENTRE_BUDGETS3(" & strParams & ")")
                            End If
                        Else
                            strSQL = strSQL.Replace("FMAVIEW.WSO_COST_CENTRE_BALANCES", "FMAVIEW.GET_WSO_COST_CENTRE_BUDGETS2(" & strParams & ")")
                        End If
                    Else
                        strSQL = strSQL.Replace("FMAVIEW.WSO_COST_CENTRE_BALANCES", "FMAVIEW.WSO_COST_CENTRE_BUDGETS")
                    End If
                Case 456
                    If DBIsSQLServer() Then
                        strSQL = strSQL.Replace("FMAVIEW.WSO_PROJECT_BALANCES.", "")
                        If mblnBCU_BMU Then
                            If mblnBCU And mblnBMU Then
                                strSQL = strSQL.Replace("FMAVIEW.WSO_PROJECT_BALANCES", "FMAVIEW.GET_WSO_PROJECT_BUDGETS5(" & strParams & ")")
                            ElseIf mblnBCU Then
                                strSQL = strSQL.Replace("FMAVIEW.WSO_PROJECT_BALANCES", "FMAVIEW.GET_WSO_PROJECT_BUDGETS4(" & strParams & ")")
                            Else
                                strSQL = strSQL.Replace("FMAVIEW.WSO_PROJECT_BALANCES", "FMAVIEW.GET_WSO_PROJECT_BUDGETS3(" & strParams & ")")
                            End If
                        Else
                            strSQL = strSQL.Replace("FMAVIEW.WSO_PROJECT_BALANCES", "FMAVIEW.GET_WSO_PROJECT_BUDGETS2(" & strParams & ")")
                        End If
                    Else
                        strSQL = strSQL.Replace("FMAVIEW.WSO_PROJECT_BALANCES", "FMAVIEW.WSO_PROJECT_BUDGETS")
                    End If
                Case 459
                    If DBIsSQLServer() Then
                        strSQL = strSQL.Replace("FMAVIEW.WSO_A_CODE_BALANCES.", "")
                        If mblnBCU_BMU Then
                            If mblnBCU And mblnBMU Then
                                strSQL = strSQL.Replace("FMAVIEW.WSO_A_CODE_BALANCES", "FMAVIEW.GET_WSO_A_CODE_BUDGETS5(" & strParams & ")")
                            ElseIf mblnBCU Then
                                strSQL = strSQL.Replace("FMAVIEW.WSO_A_CODE_BALANCES", "FMAVIEW.GET_WSO_A_CODE_BUDGETS4(" & strParams & ")")
                            Else
                                strSQL = strSQL.Replace("FMAVIEW.WSO_A_CODE_BALANCES", "FMAVIEW.GET_WSO_A_CODE_BUDGETS3(" & strParams & ")")
                            End If
                        Else
                            strSQL = strSQL.Replace("FMAVIEW.WSO_A_CODE_BALANCES", "FMAVIEW.GET_WSO_A_CODE_BUDGETS2(" & strParams & ")")
                        End If
                    Else
                        strSQL = strSQL.Replace("FMAVIEW.WSO_A_CODE_BALANCES", "FMAVIEW.WSO_A_CODE_BUDGETS")
                    End If
            End Select
        Else
            ' Without budgets, a BCU_BMU item switches the master or balance view of its data set
            ' to the variant ending in 2; other data sets are left unchanged.
            If mblnBCU_BMU Then
                Select Case mParent.DataSetId
                    Case 450
                        strSQL = strSQL.Replace("FMAVIEW.WSO_COST_CENTRE_MASTER", "FMAVIEW.WSO_COST_CENTRE_MASTER2")
                    Case 452
                        strSQL = strSQL.Replace("FMAVIEW.WSO_COST_CENTRE_BALANCES", "FMAVIEW.WSO_COST_CENTRE_BALANCES2")
                    Case 454
                        strSQL = strSQL.Replace("FMAVIEW.WSO_PROJECT_MASTER", "FMAVIEW.WSO_PROJECT_MASTER2")
                    Case 456
                        strSQL = strSQL.Replace("FMAVIEW.WSO_PROJECT_BALANCES", "FMAVIEW.WSO_PROJECT_BALANCES2")
                    Case 457
                        strSQL = strSQL.Replace("FMAVIEW.WSO_A_CODE_MASTER", "FMAVIEW.WSO_A_CODE_MASTER2")
                    Case 459
                        strSQL = strSQL.Replace("FMAVIEW.WSO_A_CODE_BALANCES", "FMAVIEW.WSO_A_CODE_BALANCES2")
                End Select
            End If
        End If

        gstrSQL = SQLSpecificDB(strSQL)

        Return SQLSpecificDB(strSQL)

    End Function

    ''' <summary>
    ''' Builds the select list in column order and, as a side effect, registers each item's tables
    ''' through SQLTables and sets the group, BCU/BMU and budget flags that GetSQL reads afterwards.
    ''' </summary>
    Private Function SQLSelect() As String
        Dim strSQL As String = ""

        Dim strField As String = ""
        Dim intItem As Integer = 0

        For intCols As Integer = 0 To UBound(mParent.mCols)
            intItem = mParent.mCols(intCols).Item
            ' Insert a comma if this is not the first column.
            If Len(strSQL) > 0 Then strSQL = strSQL & ", " & vbNewLine
            ' A summed column becomes ISNULL(SUM(col),0) or NVL(SUM(col),0), so a group whose
            ' values are all null reports 0; any summed column makes the whole query grouped.
            If mParent.mItems(intItem).SumTotal Then
                mblnGroup = True
                If DBIsSQLServer() Then
                    strSQL = strSQL & "ISNULL(SUM("
                Else
                    strSQL = strSQL & "NVL(SUM("
                End If
            End If
            If Len(mParent.mItems(intItem).Expression) > 0 Then
                strSQL = strSQL & mParent.mItems(intItem).Expression
            Else
                ' The two FY total fields are read from the period-13 cumulative columns, but the
                ' alias below still uses the item's Field, so the result column keeps the original
                ' field name.
                Select Case mParent.mItems(intItem).Field
                    Case "FY_TOTAL_BUDGET_A"
                        strField = "BUDGET_A_P13_CUMULATIVE"
                    Case "FY_TOTAL_BUDGET_B"
                        strField = "BUDGET_B_P13_CUMULATIVE"
                    Case Else
                        strField = mParent.mItems(intItem).Field
                End Select
                strSQL = strSQL & mParent.tjfgDataSets.FMATable(mParent.mItems(intItem).Table) & "." & strField
            End If
            If mParent.mItems(intItem).SumTotal Then
                strSQL = strSQL & "),0)"
            End If
            ' Aliases are quoted; a field name is cut to 24 characters and a caption to 30, so a
            ' 35-character caption keeps only its first 30.
            If Not mParent.mItems(intItem).QueryAs Then
                strSQL = strSQL & " AS """ & Left(mParent.mItems(intItem).Field, 24) & """"
            Else
                strSQL = strSQL & " AS """ & Left(mParent.mItems(intItem).Text, 30) & """"
            End If
            ' The via table is registered before the item's own table so it is joined from the
            ' base table first and can then serve as the FromTable of the item's table.
            If Len(mParent.mItems(intItem).ViaTable) > 0 Then Call SQLTables(mParent.mItems(intItem).ViaTable)
            Call SQLTables(mParent.mItems(intItem).Table, mParent.mItems(intItem).ViaTable)
            If mParent.mItems(intItem).BCU_BMU Then
                mblnBCU_BMU = True
                ' A BCU_BMU item whose DropDown is ddtBMU sets mblnBMU and one with ddtBCU
                ' sets mblnBCU; GetSQL uses the pair to pick a budget function.
                If mParent.mItems(intItem).DropDown = clsWSOCombos.DropDownTypes.ddtBMU Then mblnBMU = True
                If mParent.mItems(intItem).DropDown = clsWSOCombos.DropDownTypes.ddtBCU Then mblnBCU = True
            End If
            If mParent.mItems(intItem).Budgets Then
                mblnBudgets = True
            End If

        Next

        ' Additional items start at index 1 and use their Table name directly rather than through
        ' FMATable; SQLGroup does not list them.
        If mParent.ShowAdditionalColumns Then
            For intItem = 1 To UBound(mParent.mAdditionalItems)
                ' Insert a comma if this is not the first column.
                If Len(strSQL) > 0 Then strSQL = strSQL & ", " & vbNewLine
                ' Date items are converted on the server; the Oracle branch reads the column as
                ' text in YYYYMMDD form.
                If mParent.mAdditionalItems(intItem).DataType = ucWSODataSets.DataTypes.flexDTDate Then
                    If DBIsSQLServer() Then
                        strSQL = strSQL & "CONVERT(datetime," & mParent.mAdditionalItems(intItem).Table & "." & mParent.mAdditionalItems(intItem).Field & ") AS """ & GetCharTrans(mParent.mAdditionalItems(intItem).Text, False) & """"
                    Else
                        strSQL = strSQL & "TO_DATE(" & mParent.mAdditionalItems(intItem).Table & "." & mParent.mAdditionalItems(intItem).Field & ",'YYYYMMDD') AS """ & GetCharTrans(mParent.mAdditionalItems(intItem).Text, False) & """"
                    End If
                Else
                    ' The item's Expression is appended right after the column inside the
                    ' parentheses, so it acts as a suffix applied to that column.
                    strSQL = strSQL & "(" & mParent.mAdditionalItems(intItem).Table & "." & mParent.mAdditionalItems(intItem).Field & mParent.mAdditionalItems(intItem).Expression & ") AS """ & GetCharTrans(mParent.mAdditionalItems(intItem).Text, False) & """"
                End If
                Call SQLTables(mParent.mAdditionalItems(intItem).Table, mParent.mAdditionalItems(intItem).ViaTable)
            Next
        Else
            ' When the extra columns are hidden none are selected, so the parent's count of them
            ' is set to 0.
            mParent.AdditionalItemsCount = 0
        End If

        Return strSQL

    End Function

    ''' <summary>
    ''' Adds a table to mTables unless a slot already has it as ToTable, so each table appears once
    ''' in FROM however many columns use it; the first caller decides its FromTable.
    ''' </summary>
    Private Sub SQLTables(ByVal Table As String, Optional ByVal ViaTable As String = "")

        For intArray As Integer = 1 To UBound(mTables)
            If Table = mTables(intArray).ToTable Then
                Exit Sub
            End If
        Next

        ReDim Preserve mTables(UBound(mTables) + 1)

        With mTables(UBound(mTables))
            If Len(ViaTable) > 0 Then
                .FromTable = ViaTable
            Else
                .FromTable = mTables(1).ToTable
            End If
            .ToTable = Table
        End With

    End Sub

    ''' <summary>
    ''' Lists each registered table's FROM text from FMATable in mTables order. Text containing LEFT
    ''' JOIN gets no leading comma, so it attaches to the table before it, giving "A, B LEFT JOIN C
    ''' ON ..." rather than a separate comma-joined entry.
    ''' </summary>
    Private Function SQLFrom() As String
        Dim strSQL As String = ""

        For intArray As Integer = 1 To UBound(mTables)
            If InStr(mParent.tjfgDataSets.FMATable(mTables(intArray).ToTable), "LEFT JOIN") = 0 Then
                If Len(strSQL) > 0 Then strSQL = strSQL & ", " & vbNewLine
            End If
            strSQL = strSQL & mParent.tjfgDataSets.FMATable(mTables(intArray).ToTable) & " " & vbNewLine
        Next

        Return strSQL

    End Function

    ''' <summary>
    ''' Asks SQLFilter for the conditions on each registered table and joins the non-empty ones with
    ''' AND; with no filter rows at all the result is empty and GetSQL writes no WHERE on SQL
    ''' Server.
    ''' </summary>
    Private Function SQLWhere() As String
        Dim strSQL As String = ""
        Dim strSQLTable As String = ""

        For intTable As Integer = 1 To UBound(mTables)
            strSQLTable = SQLFilter(mTables(intTable).ToTable)
            If Len(strSQLTable) > 0 Then
                If Len(strSQL) > 0 Then
                    strSQL = strSQL & " AND " & vbNewLine
                End If
                strSQL = strSQL & strSQLTable
            End If
        Next

        Return strSQL

    End Function

    ''' <summary>
    ''' Builds the filter for one table from the two filter grids: tjfgFilters(1) gives include
    ''' conditions (equal, LIKE, BETWEEN) and tjfgFilters(0) exclude conditions (not equal, NOT
    ''' LIKE, NOT BETWEEN). Include rows on the same field and table are ORed together; every other
    ''' pair of rows is ANDed. Each condition is "(" plus the column text plus a value text that
    ''' carries its own closing ")".
    ''' </summary>
    Private Function SQLFilter(ByVal Table As String) As String
        Dim strSQL As String = ""
        Dim strField As String = ""
        Dim strTable As String = ""
        Dim strSQLItem As String = ""
        Dim strValue1 As String = ""
        Dim strValue2 As String = ""
        Dim blnAND As Boolean = False
        Dim blnOR As Boolean = False
        Dim blnNEW As Boolean = False
        Dim blnOPEN As Boolean = False
        Dim intItem As Integer = 0

        SQLFilter = ""
        ' Company and year bounds are cleared by GetSQL; include rows for the items with Index
        ' 1001 and 1089 widen them.
        ' The include grid is read first so its result can start strSQL; the exclude result is
        ' then appended with AND.
        For intBtn As Integer = 1 To 0 Step -1
            With mParent.tjfgFilters(intBtn)
                For intRow As Integer = .RowsFixed To .RowsCount - 1
                    intItem = .UserData(intRow)
                    If mParent.mItems(intItem).Table = Table Then
                        If Len(.Item(intRow, 1)) > 0 Then
                            ' Period values keep the case as typed and are later compared without
                            ' UPPER; all other values are uppercased to match the UPPER that
                            ' SQLUpper applies to the column.
                            If mParent.mItems(intItem).DropDown = clsWSOCombos.DropDownTypes.ddtBCUYear Then
                                strValue1 = GetCharTrans(.Item(intRow, 1), True)
                                strValue2 = GetCharTrans(.Item(intRow, 2), True)
                            Else
                                strValue1 = UCase(GetCharTrans(.Item(intRow, 1), True))
                                strValue2 = UCase(GetCharTrans(.Item(intRow, 2), True))
                            End If
                            ' Ignore the Decimal Point if the format is 0.000000.
                            If mParent.mItems(intItem).ColFormat = "0.000000" Then
                                ' For example "1.250000" becomes "1250000" before it is compared.
                                strValue1 = Replace(strValue1, ".", "")
                                strValue2 = Replace(strValue2, ".", "")
                            End If
                            ' From equal to To means a single value. "~" in both cells matches
                            ' blanks, because SQLUpper maps null or empty text to ' ' for most
                            ' fields: include gives "=' '" and exclude gives ">' '".
                            If strValue1 = strValue2 Then
                                If strValue1 = "~" Then
                                    If intBtn = 1 Then strValue1 = "=' ')" Else strValue1 = ">' ')"
                                Else
                                    If intBtn = 1 Then
                                        ' Only include rows widen the bounds: the smallest From
                                        ' and the largest To across rows win, compared as text, so
                                        ' "10" sorts before "9".
                                        If mParent.mItems(intItem).Index = 1001 Then
                                            If mstrCompany = "" Or strValue1 < mstrCompany Then
                                                mstrCompany = strValue1
                                            End If
                                            If mstrCompany2 = "" Or strValue2 > mstrCompany2 Then
                                                mstrCompany2 = strValue2
                                            End If
                                        ElseIf mParent.mItems(intItem).Index = 1089 Then
                                            If mstrYear = "" Or strValue1 < mstrYear Then
                                                mstrYear = strValue1
                                            End If
                                            If mstrYear2 = "" Or strValue2 > mstrYear2 Then
                                                mstrYear2 = strValue2
                                            End If
                                        End If
                                        ' The value text carries its own closing parenthesis to
                                        ' match the "(" written before the column below.
                                        strValue1 = " " & SQLDelimitersEQUAL(strValue1, mParent.mItems(intItem).Field, mParent.mItems(intItem).DataType) & ")"
                                    Else
                                        strValue1 = " " & SQLDelimitersNotEQUAL(strValue1, mParent.mItems(intItem).Field, mParent.mItems(intItem).DataType) & ")"
                                    End If
                                End If
                                strValue2 = ""
                            ElseIf strValue1 = "~" Then
                                strValue1 = " " & SQLDelimitersEQUAL(strValue2, mParent.mItems(intItem).Field, mParent.mItems(intItem).DataType, True) & ")"
                                strValue2 = ""
                            ElseIf strValue2 = "~" Then
                                strValue1 = " " & SQLDelimitersEQUAL(strValue1, mParent.mItems(intItem).Field, mParent.mItems(intItem).DataType, False, True) & ")"
                                strValue2 = ""
                            Else
                                ' Expand any Values that are only partially entered.
                                If mParent.mItems(intItem).DataType <> ucWSODataSets.DataTypes.flexDTCurrency And
                    mParent.mItems(intItem).DataType <> ucWSODataSets.DataTypes.flexDTDecimal And
                    mParent.mItems(intItem).DataType <> ucWSODataSets.DataTypes.flexDTDate Then
                                    ' For text types a non-numeric upper bound is padded with
                                    ' "ZZZZZZZZZZ" so a partial code covers everything that starts
                                    ' with it: "AB" to "AC" becomes BETWEEN 'AB' AND
                                    ' 'ACZZZZZZZZZZ', which takes in "AC123".
                                    If Not IsNumericTJ(strValue2) Then
                                        strValue2 = strValue2 & "ZZZZZZZZZZ"
                                    End If
                                End If
                                If intBtn = 1 Then
                                    If mParent.mItems(intItem).Index = 1001 Then
                                        If mstrCompany = "" Or strValue1 < mstrCompany Then
                                            mstrCompany = strValue1
                                        End If
                                        If mstrCompany2 = "" Or strValue2 > mstrCompany2 Then
                                            mstrCompany2 = strValue2
                                        End If
                                    ElseIf mParent.mItems(intItem).Index = 1089 Then
                                        If mstrYear = "" Or strValue1 < mstrYear Then
                                            mstrYear = strValue1
                                        End If
                                        If mstrYear2 = "" Or strValue2 > mstrYear2 Then
                                            mstrYear2 = strValue2
                                        End If
                                    End If
                                    strValue1 = " BETWEEN " & SQLDelimiters(strValue1, mParent.mItems(intItem).DataType) & " AND " & SQLDelimiters(strValue2, mParent.mItems(intItem).DataType) & ")"
                                Else
                                    strValue1 = " NOT BETWEEN " & SQLDelimiters(strValue1, mParent.mItems(intItem).DataType) & " AND " & SQLDelimiters(strValue2, mParent.mItems(intItem).DataType) & ")"
                                End If
                                strValue2 = ""
                            End If
                            ' strField and strTable remember the field of the current group, and
                            ' blnNEW marks a row that starts a new group.
                            If Len(strField) = 0 And Len(strTable) = 0 Then
                                strField = mParent.mItems(intItem).Field
                                strTable = mParent.mItems(intItem).Table
                                blnNEW = True
                            Else
                                blnNEW = False
                            End If
                            ' Before every condition but the first a joiner is written: another
                            ' include row on the same field continues an OR group, opening it with
                            ' "(" at its first OR, while anything else closes an open OR group and
                            ' starts a new group after AND. blnAND then becomes True, so the whole
                            ' result is wrapped once more.
                            If Len(strSQLItem) > 0 Then
                                If strField = mParent.mItems(intItem).Field And strTable = mParent.mItems(intItem).Table And intBtn = 1 Then
                                    If Not blnOR Then
                                        blnOR = True
                                        strSQLItem = "(" & strSQLItem
                                    End If
                                    strSQLItem = strSQLItem & " OR " & vbNewLine
                                Else
                                    If blnOR Then
                                        blnOR = False
                                        strSQLItem = strSQLItem & ")"
                                    End If
                                    If blnOPEN Then strSQLItem = strSQLItem & ")"
                                    blnOPEN = False
                                    strSQLItem = strSQLItem & " AND " & vbNewLine
                                    strField = mParent.mItems(intItem).Field
                                    strTable = mParent.mItems(intItem).Table
                                    blnNEW = True
                                End If
                                blnAND = True
                            End If
                            ' A row that starts a group looks at the next row; if that row is an
                            ' include row on the same field, an extra "(" opens the coming OR
                            ' group. Only adjacent rows are grouped, so one field split by another
                            ' yields separate groups joined by AND.
                            If intRow < .RowsCount - 1 And blnNEW Then
                                If strField = mParent.mItems(.UserData(intRow + 1)).Field And strTable = mParent.mItems(.UserData(intRow + 1)).Table And intBtn = 1 Then
                                    strSQLItem = strSQLItem & "("
                                    blnOPEN = True
                                End If
                            End If
                            ' The column side is the item's Expression when it has one, otherwise
                            ' SQLUpper; period items pass CaseSensitive so no UPPER is applied,
                            ' matching their unchanged case above.
                            If Len(mParent.mItems(intItem).Expression) > 0 Then
                                strSQLItem = strSQLItem & "(" & mParent.mItems(intItem).Expression & strValue1
                            ElseIf mParent.mItems(intItem).DropDown = clsWSOCombos.DropDownTypes.ddtBCUYear Then
                                strSQLItem = strSQLItem & "(" & SQLUpper(mParent.tjfgDataSets.FMATable(mParent.mItems(intItem).Table), mParent.mItems(intItem).Field, strValue1, mParent.mItems(intItem).DataType, True)
                            Else
                                strSQLItem = strSQLItem & "(" & SQLUpper(mParent.tjfgDataSets.FMATable(mParent.mItems(intItem).Table), mParent.mItems(intItem).Field, strValue1, mParent.mItems(intItem).DataType)
                            End If
                        End If
                    End If
                Next
            End With
            ' Any open OR group is closed, and a result built from more than one condition is
            ' wrapped so it joins the other tables' filters as one unit.
            If blnOR Then strSQLItem = strSQLItem & ")"
            If blnOPEN Then strSQLItem = strSQLItem & ")"
            blnOPEN = False
            If blnAND Then strSQLItem = "(" & strSQLItem & ")"
            ' After the include grid its text moves to strSQL and the joiner state is cleared so
            ' the exclude grid starts fresh; an empty exclude result adds nothing.
            If intBtn = 1 Then
                strSQL = strSQLItem
                strSQLItem = ""
                blnAND = False
                blnOR = False
            ElseIf Len(strSQLItem) > 0 Then
                If Len(strSQL) > 0 Then strSQL = strSQL & " AND "
                strSQL = strSQL & strSQLItem
            End If
        Next

        Return strSQL

    End Function

    ''' <summary>
    ''' Turns one range bound into a SQL literal by type. Numbers go through CDec, which raises an
    ''' error on text it cannot parse, and the locale's decimal separator is replaced by ".", so
    ''' "1234,5" in a comma locale becomes 1234.5. SQL Server dates become
    ''' CONVERT(DATETIME,'yyyyMMdd'); Oracle dates keep the typed text with the UI date format as
    ''' mask. Text is quoted with apostrophes doubled, so O'NEIL becomes 'O''NEIL'.
    ''' </summary>
    Private Function SQLDelimiters(ByVal strSQL As String, Optional ByVal DataType As ucWSODataSets.DataTypes = ucWSODataSets.DataTypes.flexDTString) As String

        If DataType = ucWSODataSets.DataTypes.flexDTCurrency Or DataType = ucWSODataSets.DataTypes.flexDTDecimal Then
            ' Format numeric values without any thousands delimiter and insert a decimal point.
            strSQL = Replace(CDec(strSQL), mParent.LocaleDecSep, ".")
        ElseIf DataType = ucWSODataSets.DataTypes.flexDTDate Then
            ' Format date value as a date string delimited by single quotes.
            If DBIsSQLServer() Then
                strSQL = "CONVERT(DATETIME,'" & Format(CDate(strSQL), "yyyyMMdd") & "')"
            Else
                strSQL = "TO_DATE('" & Replace(strSQL, "'", "''") & "','" & UCase(GetUIDateFormatstr(True)) & "')"
            End If
        Else
            ' Replace any apostrophes with two apostrophes and delimit with single quotes.
            strSQL = "'" & Replace(strSQL, "'", "''") & "'"
        End If

        Return strSQL

    End Function

    ''' <summary>
    ''' Builds the operator and value for a single include value, or for an open-ended range when
    ''' FromStart or ToEnd is set. Numbers and dates are handled as in SQLDelimiters, with "= " in
    ''' front. The listed key fields always get an exact "=", as do other text fields in open-ended
    ''' ranges; any other single text value becomes a prefix match, so "AB" gives LIKE 'AB%' and
    ''' also finds "ABC".
    ''' </summary>
    Private Function SQLDelimitersEQUAL(ByVal strSQL As String, ByVal Field As String, Optional ByVal DataType As ucWSODataSets.DataTypes = ucWSODataSets.DataTypes.flexDTString, Optional ByVal FromStart As Boolean = False, Optional ByVal ToEnd As Boolean = False) As String

        If DataType = ucWSODataSets.DataTypes.flexDTCurrency Or DataType = ucWSODataSets.DataTypes.flexDTDecimal Then
            ' Format numeric values without any thousands delimiter and insert a decimal point.
            strSQL = "= " & Replace(CDec(strSQL), mParent.LocaleDecSep, ".") & ""
        ElseIf DataType = ucWSODataSets.DataTypes.flexDTDate Then
            ' Format date value as a date string delimited by single quotes.
            If DBIsSQLServer() Then
                strSQL = "= CONVERT(DATETIME,'" & Format(CDate(strSQL), "yyyyMMdd") & "')"
            Else
                strSQL = "= TO_DATE('" & Replace(strSQL, "'", "''") & "','" & UCase(GetUIDateFormatstr(True)) & "')"
            End If
        Else
            ' "~" compares the column against its own null-defaulted value rather than against a
            ' literal.
            If strSQL = "~" Then
                If DBIsSQLServer() Then
                    strSQL = "= ISNULL(" & Field & ",'')"
                Else
                    strSQL = "= NVL(" & Field & ",'')"
                End If
            Else
                Select Case Field
                    Case "COMPANY_NUMBER", "LEDGER_NUMBER", "ACCOUNT_NUMBER", "COST_CENTRE", "PROJECT_CODE", "A_CODE", "FINANCIAL_YEAR", "CURRENCY_SYMBOL"
                        ' Replace any apostrophes with two apostrophes and delimit with single quotes.
                        strSQL = "= '" & Replace(strSQL, "'", "''") & "'"
                    Case Else
                        If FromStart Or ToEnd Then
                            ' Replace any apostrophes with two apostrophes and delimit with single quotes.
                            strSQL = "= '" & Replace(strSQL, "'", "''") & "'"
                        Else
                            ' Replace any apostrophes with two apostrophes and delimit with single quote and percent symbol.
                            strSQL = "LIKE '" & Replace(strSQL, "'", "''") & "%'"
                        End If
                End Select
            End If
        End If

        ' A "<" or ">" prefix turns "= x" into "<= x" or ">= x"; the LIKE form is never produced
        ' with these flags, so "<LIKE" cannot arise.
        If FromStart Then
            strSQL = "<" & strSQL
        ElseIf ToEnd Then
            strSQL = ">" & strSQL
        End If

        Return strSQL

    End Function

    ''' <summary>
    ''' Exclusion counterpart of SQLDelimitersEQUAL, using "&lt;&gt;" for numbers and dates; every
    ''' other text value, key fields included, becomes NOT LIKE 'X%', so excluding "AB" also drops
    ''' "ABC".
    ''' </summary>
    Private Function SQLDelimitersNotEQUAL(ByVal strSQL As String, ByVal Field As String, Optional ByVal DataType As ucWSODataSets.DataTypes = ucWSODataSets.DataTypes.flexDTString) As String

        If DataType = ucWSODataSets.DataTypes.flexDTCurrency Or DataType = ucWSODataSets.DataTypes.flexDTDecimal Then
            ' Format numeric values without any thousands delimiter and insert a decimal point.
            strSQL = "<> " & Replace(CDec(strSQL), mParent.LocaleDecSep, ".") & ""
        ElseIf DataType = ucWSODataSets.DataTypes.flexDTDate Then
            ' Format date value as a date string delimited by single quotes.
            If DBIsSQLServer() Then
                strSQL = "<> CONVERT(DATETIME,'" & Format(CDate(strSQL), "yyyyMMdd") & "')"
            Else
                strSQL = "<> TO_DATE('" & Replace(strSQL, "'", "''") & "','" & UCase(GetUIDateFormatstr(True)) & "')"
            End If
        Else
            If strSQL = "~" Then
                If DBIsSQLServer() Then
                    strSQL = "<> ISNULL(" & Field & ",'')"
                Else
                    strSQL = "<> NVL(" & Field & ",'')"
                End If
            Else
                ' Replace any apostrophes with two apostrophes and delimit with single quote and percent symbol.
                strSQL = "NOT LIKE '" & Replace(strSQL, "'", "''") & "%'"
            End If
        End If

        Return strSQL

    End Function

    ''' <summary>
    ''' Builds the column side of a condition, table.field with a null default, and appends Value,
    ''' which already holds the operator, the literal and the closing parenthesis. For a text field
    ''' on Oracle with Value " LIKE 'AB%')" this gives UPPER(NVL(T.NAME,' ')) LIKE 'AB%').
    ''' </summary>
    Private Function SQLUpper(ByVal Table As String, ByVal Field As String, ByVal Value As String, Optional ByVal DataType As ucWSODataSets.DataTypes = ucWSODataSets.DataTypes.flexDTEmpty, Optional ByVal CaseSensitive As Boolean = False) As String
        Dim strSearch As String = ""
        Dim blnDisableUpperCase As Boolean = False

        strSearch = Table & "." & Field
        ' Null defaults are 0 for numbers, 1801-01-01 on SQL Server or 0001-01-01 on Oracle for
        ' dates, and a single space for text; flexDTEmpty leaves the column bare. The space
        ' default is what the "~" filters compare against.
        If DataType = ucWSODataSets.DataTypes.flexDTCurrency Or DataType = ucWSODataSets.DataTypes.flexDTDecimal Then
            strSearch = "NVL(" & strSearch & ",0)"
        ElseIf DataType = ucWSODataSets.DataTypes.flexDTDate Then
            If DBIsSQLServer() Then
                strSearch = "ISNULL(" & strSearch & ",CONVERT(DATETIME,'18010101'))"
            Else
                strSearch = "NVL(" & strSearch & ",TO_DATE('01/01/0001','DD/MM/YYYY'))"
            End If
        ElseIf DataType <> ucWSODataSets.DataTypes.flexDTEmpty Then
            If DBIsSQLServer() Then
                Select Case Field
                    ' On SQL Server the listed key fields are left unwrapped and are not
                    ' uppercased; other text has null or empty values mapped to ' ' through the
                    ' CASE expression.
                    Case "COMPANY_NUMBER", "LEDGER_NUMBER", "ACCOUNT_NUMBER", "COST_CENTRE", "PROJECT_CODE", "A_CODE", "FINANCIAL_YEAR"
                        blnDisableUpperCase = True
                    Case Else
                        strSearch = "CASE WHEN LEN(ISNULL(" & strSearch & ",' '))=0 THEN ' ' ELSE " & strSearch & " END"
                End Select
            Else
                strSearch = "NVL(" & strSearch & ",' ')"
            End If
        End If

        ' UPPER is applied only to text that is not case-sensitive and not a SQL Server key field,
        ' matching the uppercased values built in SQLFilter.
        If DataType <> ucWSODataSets.DataTypes.flexDTDate And
      DataType <> ucWSODataSets.DataTypes.flexDTDecimal And
      DataType <> ucWSODataSets.DataTypes.flexDTCurrency And
      Not CaseSensitive And Not blnDisableUpperCase Then
            strSearch = "UPPER(" & strSearch & ")"
        End If

        strSearch = strSearch & Value

        Return strSearch

    End Function

    ''' <summary>
    ''' Lists every non-summed column in select-list order for the GROUP BY, with expressions in
    ''' parentheses and fields written through FMATable.
    ''' </summary>
    Private Function SQLGroup() As String
        Dim strSQL As String = ""
        Dim intItem As Integer = 0

        For intCols As Integer = 0 To UBound(mParent.mCols)
            intItem = mParent.mCols(intCols).Item
            If Not mParent.mItems(intItem).SumTotal Then
                ' Insert a comma if this is not the first column.
                If Len(strSQL) > 0 Then strSQL = strSQL & ", " & vbNewLine
                If Len(mParent.mItems(intItem).Expression) > 0 Then
                    strSQL = strSQL & "(" & mParent.mItems(intItem).Expression & ")"
                Else
                    strSQL = strSQL & mParent.tjfgDataSets.FMATable(mParent.mItems(intItem).Table) & "." & mParent.mItems(intItem).Field
                End If
            End If
        Next

        Return strSQL

    End Function

    Friend Function SQLValues(ByVal Index As Integer) As String

        SQLValues = ""

    End Function

End Class
