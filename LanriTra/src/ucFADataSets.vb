Imports C1.Win.C1FlexGrid

''' <summary>
''' Hosts two grids. The left one lists data sets, and each row's UserData holds the data-set id (0
''' for a heading node). Selecting a left row drives LoadDataItems, which rebuilds the parent's item
''' arrays and the right-hand list. The SQL helpers FMATable, FMAExpression and HomeCurrencyFormat
''' build table names, expressions and formats from the same items.
''' </summary>
Public Class ucFADataSets

    ''' <summary>
    ''' These values serve both as caption keys passed to LGS and as data-set or item ids stored in
    ''' row UserData and item Index, so changing one changes both the lookup and the matching.
    ''' </summary>
    Public Const FMA_107 As Integer = 107
    Public Const FMA_500 As Integer = 500
    Public Const FMA_503 As Integer = 503
    Public Const FMA_504 As Integer = 504
    Public Const FMA_1001 As Integer = 1001
    Public Const FMA_1004 As Integer = 1004
    Public Const FMA_1225 As Integer = 1225
    Public Const FMA_1089 As Integer = 1089
    Public Const FMA_1096 As Integer = 1096
    Public Const FMA_1087 As Integer = 1087
    Public Const FMA_1099 As Integer = 1099
    Public Const FMA_EURO As String = "EUROBS"
    Public Const FMA_VIEW As String = "FMAVIEW"
    Public Const FMA_AD2 As String = "ASSET_DATA_2"
    Public Const FMA_FAM As String = "WSO_FIXED_ASSETS_MASTER_DATA"

    Public Enum DataTypes
        flexDTEmpty = 0
        flexDTString = 8
        flexDTDecimal = 14
        flexDTDate = 7
        flexDTCurrency = 6
    End Enum
    ''' <summary>
    ''' The part after the semicolon is the negative section, so -1234.5 shows as (1,234.50).
    ''' </summary>
    Public Const DefaultCurrencyFormat As String = "###,##0.00;(###,##0.00)"

    Private mstrRestrictions As String = ""
    ''' <summary>
    ''' Filled by AddAdditionalFixedAssets and read by FMATable, which leaves its RowFilter set
    ''' afterwards. FMATable needs this view populated before it is given an ASSET_DATA_2 table.
    ''' </summary>
    Private mdvAssetFlexData As DataView
    ''' <summary>
    ''' Cache for HomeCurrencyFormat, valid only for the company held in mstrFMACompanyForDecPlaces.
    ''' </summary>
    Private miFMAHomeCurrencyDecPlaces As Integer
    Private mstrFMACompanyForDecPlaces As String
    ''' <summary>
    ''' Set by Initialise. Almost every member reads or writes the parent's item arrays and counters
    ''' through it.
    ''' </summary>
    Private mParent As ucFMAFAImport

    Friend ReadOnly Property FMACompany As String
        Get
            FMACompany = mParent.FMACompany
        End Get
    End Property

    ''' <summary>
    ''' Must run before any other member, because mParent is assigned only here. The untyped Parent
    ''' is converted on assignment, so it must be a ucFMAFAImport.
    ''' </summary>
    Public Sub Initialise(ByVal Parent As Object)

        mParent = Parent

        SetBackColour(Me)
        With fgDataSets
            .Styles.Alternate.BackColor = FMAGridAltColour()
            .Rows(0).Height = 28
            .Rows(0)(0) = LGS("litFMAData", "FMA Data")
        End With
        With fgDataItems
            .Styles.Alternate.BackColor = FMAGridAltColour()
            .Rows(0).Height = 28
            .Rows(0)(0) = LGS("litSetDataItems", "This Set comprises these Data Items")
        End With
    End Sub

    ''' <summary>
    ''' Row 1 (UserData 0) becomes a heading node, and row 2 is the master data set, either 504 or
    ''' 503 depending on the parent. Selecting row 2 afterwards raises RowColChange, which loads
    ''' that set's items.
    ''' </summary>
    Public Sub LoadDataSets()
        AddItem(LGS(FMA_107, "Fixed Assets"), 0)
        If mParent.FixedAssetAdditionalColumnsAvailable() Then
            AddItem(LGS(FMA_504, "Fixed Asset Master Data (including Notes & Additional Data)"), 504)
        Else
            AddItem(LGS(FMA_503, "Fixed Asset Master Data (including Notes)"), 503)
        End If

        'NOTES load sequence by default
        fgDataSets.Row = 2

    End Sub

    ''' <summary>
    ''' Both parent arrays are reset to one element. Their slot 0 stays empty because LoadItem
    ''' appends at UBound+1 and AddAdditionalFixedAssets uses a 1-based count, so the first real
    ''' entry is always index 1.
    ''' </summary>
    Private Sub LoadDataItems(ByVal UserData As Integer, ByVal DataSet As String)

        ReDim mParent.mItems(0)
        mParent.DataSetId = UserData
        mParent.DataSetName = DataSet

        ReDim mParent.mAdditionalItems(0)
        mParent.AdditionalItemsCount = 0
        mParent.ShowAdditionalColumns = (UserData = FMA_504)

        ' Removes every body row while keeping the header, with drawing suspended until the reload
        ' finishes.
        With fgDataItems
            .Redraw = False
            .Rows.Count = .Rows.Fixed
        End With

        ' Any other id, such as 0 for the heading node, loads nothing, which leaves the item grid
        ' empty and also disabled by the Enabled test below.
        Select Case UserData
            Case FMA_500
                LoadFixedAssetMasterData(False)
            Case FMA_503
                LoadFixedAssetMasterData(True)
            Case FMA_504
                LoadFixedAssetMasterData(True)
        End Select

        ' Row -1 clears the highlight, and ShowCell scrolls back to the first data row when there
        ' is one.
        Application.DoEvents()
        With fgDataItems
            .Row = -1
            .Redraw = True
            .Enabled = (UserData > 0)
            If .Rows.Count > 1 Then
                .ShowCell(1, 0)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Call order fixes each item's index in mItems and its position in the parent's column list.
    ''' The notes are appended last, only when IncludingNotes is set.
    ''' </summary>
    Private Sub LoadFixedAssetMasterData(Optional ByVal IncludingNotes As Boolean = False)
        ' Indexes 1001 and 1002 are stored in mItems and shown in the grid, but LoadItem keeps
        ' them out of the parent's column list because that needs Index > 1002.
        LoadItem(FMA_1001, FMA_FAM, "Company Number", "COMPANY_NUMBER", , DataTypes.flexDTString, "000", TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtCompany)
        LoadItem(1002, FMA_FAM, "Company Name", "COMPANY_NAME")
        LoadItem(1060, FMA_FAM, "Fixed Asset Status", "FIXED_ASSET_STATUS", , DataTypes.flexDTString, , , , , , clsWSOCombos.DropDownTypes.ddtStatus, True)
        LoadItem(1279, FMA_FAM, "Fixed Assets Ledger", "FIXED_ASSETS_LEDGER", , DataTypes.flexDTString, "000", TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtFALedger)
        LoadItem(1280, FMA_FAM, "Fixed Assets Ledger Title", "FIXED_ASSETS_LEDGER_TITLE")
        LoadItem(1103, FMA_FAM, "Fixed Asset Number", "FIXED_ASSET_NUMBER")
        LoadItem(1112, FMA_FAM, "Capital Project Number", "CAPITAL_PROJECT_NUMBER", , DataTypes.flexDTString, "0000000", TextAlignEnum.CenterCenter)
        LoadItem(FMA_1096, FMA_FAM, "Cost Centre", "COST_CENTRE", , DataTypes.flexDTString, "00000", TextAlignEnum.CenterCenter)
        LoadItem(1097, FMA_FAM, "Cost Centre Title", "COST_CENTRE_TITLE")
        LoadItem(1113, FMA_FAM, "Supplier Account Number", "SUPPLIER_ACCOUNT_NUMBER", , DataTypes.flexDTString, "0.000000", TextAlignEnum.CenterCenter)
        LoadItem(1114, FMA_FAM, "Date Acquired", "DATE_ACQUIRED", , DataTypes.flexDTDate, , TextAlignEnum.CenterCenter)
        LoadItem(1118, FMA_FAM, "Channel a: Method", "DEPN_METHOD_A", , DataTypes.flexDTString, , TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtDepnMeth)
        LoadItem(1278, FMA_FAM, "Channel a: Method Description", "DEPN_METHOD_DESC_A", , DataTypes.flexDTString, , , , , , clsWSOCombos.DropDownTypes.ddtDepnMeth, True)
        ' Expression 7 makes FMAExpression wrap the column so zero becomes NULL. On SQL Server
        ' that is CASE FMAVIEW.WSO_FIXED_ASSETS_MASTER_DATA.ASSET_LIFE_A WHEN 0 THEN NULL ELSE …
        ' END, because FMATable gives this table the FMA_VIEW prefix.
        LoadItem(1125, FMA_FAM, "Channel a: Life", "ASSET_LIFE_A", , DataTypes.flexDTDecimal, , TextAlignEnum.RightCenter, , 7)
        LoadItem(1119, FMA_FAM, "Channel a: Percentage", "DEPN_PERCENTAGE_A", , DataTypes.flexDTCurrency, DefaultCurrencyFormat, TextAlignEnum.RightCenter, , 7)
        LoadItem(1123, FMA_FAM, "Channel a: Start Date", "DEPN_START_DATE_A", , DataTypes.flexDTDate, , TextAlignEnum.CenterCenter)
        LoadItem(1124, FMA_FAM, "Channel A: End Date", "DEPN_END_DATE_A", , DataTypes.flexDTDate, , TextAlignEnum.CenterCenter)
        LoadItem(1158, FMA_FAM, "Fixed Asset Description", "FIXED_ASSET_DESCRIPTION")
        LoadItem(1159, FMA_FAM, "Supplier Name", "SUPPLIER_NAME")
        LoadItem(1160, FMA_FAM, "Serial Number", "SERIAL_NUMBER", , DataTypes.flexDTString, , TextAlignEnum.CenterCenter)
        LoadItem(1281, FMA_FAM, "Assets Type", "ASSETS_TYPE", , DataTypes.flexDTString, , TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtAssetType)
        LoadItem(1282, FMA_FAM, "Assets Type Title Description", "ASSETS_TYPE_DESCRIPTION")
        LoadItem(1283, FMA_FAM, "Location Code", "LOCATION_CODE", , DataTypes.flexDTString, , TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtLocation)
        LoadItem(1163, FMA_FAM, "Location Description", "LOCATION_DESCRIPTION")
        ' With the default captions, all six notes go into mItems and the column list, but the
        ' grid shows a single row, "Note 1-6". LoadItem rewrites "Note 1" for ASSET_TEXT_1 and
        ' blanks "Note 2" to "Note 6".
        If IncludingNotes Then
            LoadItem(1328, FMA_FAM, "Note 1", "ASSET_TEXT_1")
            LoadItem(1329, FMA_FAM, "Note 2", "ASSET_TEXT_2")
            LoadItem(1330, FMA_FAM, "Note 3", "ASSET_TEXT_3")
            LoadItem(1331, FMA_FAM, "Note 4", "ASSET_TEXT_4")
            LoadItem(1332, FMA_FAM, "Note 5", "ASSET_TEXT_5")
            LoadItem(1333, FMA_FAM, "Note 6", "ASSET_TEXT_6")
        End If

    End Sub

    ''' <summary>
    ''' Appends one entry to mAdditionalItems per active flex definition of the ledger, in
    ''' ASSET_FLEX_SEQ order. An empty ledger returns without adding anything. Entries accumulate
    ''' onto the current count, which only LoadDataItems resets.
    ''' </summary>
    Public Sub AddAdditionalFixedAssets(ByVal AssetLedger As String)

        Dim strFlexLenFormat As String
        Dim strFlexQuery As String
        Dim objADF As DataRowView

        If AssetLedger.Length = 0 Then Exit Sub
        strFlexQuery = "SELECT * FROM " & FMA_EURO & ".ASSET_DATA_2F WHERE ASSET_LEDGER = '" & Replace(AssetLedger, "'", "''") & "' AND COMPANY = " & FMACompany & " AND STATUS = 1 ORDER BY ASSET_FLEX_SEQ"
        mdvAssetFlexData = GetView(SQLSpecificDB(strFlexQuery))
        For Each objADF In mdvAssetFlexData

            mParent.AdditionalItemsCount = mParent.AdditionalItemsCount + 1
            ReDim Preserve mParent.mAdditionalItems(mParent.AdditionalItemsCount)

            With mParent.mAdditionalItems(mParent.AdditionalItemsCount)
                If IsDBNull(objADF("ASSET_FLEX_LEN")) Then
                    .Length = 0
                Else
                    .Length = CNullInt(objADF("ASSET_FLEX_LEN"))
                End If

                ' Types other than C, L, D and N leave Field, DataType, alignment and format unset
                ' for that entry.
                Select Case objADF("ASSET_FLEX_TYPE")
                    Case "C", "L"
                        .Field = "ASSET_FLEX_DATA"
                        .Alignment = TextAlignEnum.LeftCenter
                        .DataType = DataTypes.flexDTString
                        .Expression = ""
                        .ColFormat = ""
                    Case "D"
                        .Field = "ASSET_FLEX_DATA"
                        .Alignment = TextAlignEnum.GeneralCenter
                        .DataType = DataTypes.flexDTDate
                        .Expression = ""
                        .ColFormat = ""
                    Case "N"
                        .Field = "ASSET_FLEX_NO"
                        .Alignment = TextAlignEnum.RightCenter
                        .DataType = DataTypes.flexDTDecimal
                        If IsDBNull(objADF("ASSET_FLEX_DEC")) Then
                            .DecPls = 0
                        Else
                            .DecPls = objADF("ASSET_FLEX_DEC")
                        End If
                        ' Builds a divisor with DecPls zeros. For example DecPls 2 gives " / 100",
                        ' so a stored 12345 reads as 123.45.
                        .Expression = " / 1" & StrDup(.DecPls, "0")
                        ' A positive ASSET_FLEX_SLZ uses "#" so leading zeros are not printed;
                        ' otherwise "0" pads to the full width.
                        If objADF("ASSET_FLEX_SLZ") > 0 Then
                            strFlexLenFormat = "#"
                        Else
                            strFlexLenFormat = "0"
                        End If
                        ' Worked example: Length 5, DecPls 2 and "#" give "##0", then "##0.00",
                        ' then "##0.00;(##0.00)". Anything with fewer than two integer digits
                        ' falls back to "0".
                        If (.Length - .DecPls) < 2 Then
                            .ColFormat = "0"
                        Else
                            .ColFormat = StrDup(.Length - .DecPls - 1, strFlexLenFormat) & "0"
                        End If
                        If Len(.ColFormat) > 3 Then
                            .ColFormat = Strings.Left(.ColFormat, Len(.ColFormat) - 3) & "," & Mid(.ColFormat, Len(.ColFormat) - 2)
                        End If
                        If .DecPls > 0 Then
                            .ColFormat = .ColFormat & "." & StrDup(.DecPls, "0")
                        End If
                        .ColFormat = .ColFormat & ";(" & .ColFormat & ")"
                        ' The bounds are converted with the same DecPls as the column.
                        .MinVal = NumberFromFMA(CNullStr(objADF("ASSET_FLEX_MIN")), .DecPls)
                        .MaxVal = NumberFromFMA(CNullStr(objADF("ASSET_FLEX_MAX")), .DecPls)
                End Select

                ' For example ASSET_FLEX_SEQ 3 gives "ASSET_DATA_23". FMATable later strips the
                ' prefix to recover 3 and find this flex definition again.
                .Table = UCase(FMA_AD2 & objADF("ASSET_FLEX_SEQ"))
                .Text = objADF("ASSET_FLEX_NAME").ToString
                .FlexId = objADF("ASSET_FLEX_ID")
                .QueryAs = True
                .ViaTable = ""
                .DropDown = 0
                .IsDesc = False
            End With
        Next objADF

    End Sub

    ''' <summary>
    ''' Appends one item to the parent's mItems, registers it in the parent's column list, and adds
    ''' a caption to the right grid, where a numbered series collapses to one row. Any exception is
    ''' shown in a message box rather than raised, so the caller's later LoadItem calls still run.
    ''' </summary>
    Private Sub LoadItem(ByVal Index As Integer, ByVal Table As String, ByVal DefaultCaption As String, ByVal Field As String, Optional ByVal Field2 As String = "", Optional ByVal DataType As DataTypes = DataTypes.flexDTString, Optional ByVal ColFormat As String = "", Optional ByVal Alignment As TextAlignEnum = TextAlignEnum.LeftCenter, Optional ByVal ViaTable As String = "", Optional ByVal Expression As Integer = 0, Optional ByVal UseTextInQuery As Boolean = False, Optional ByVal DropDown As clsWSOCombos.DropDownTypes = clsWSOCombos.DropDownTypes.ddtNone, Optional ByVal IsDesc As Boolean = False, Optional ByVal TotalOnly As Boolean = False, Optional ByVal BCU_BMU As Boolean = False, Optional ByVal Budgets As Boolean = False, Optional ByVal Visible As Boolean = True)

        Try

            Dim iOpt As Integer = 0
            Dim strItem As String
            Dim SumTotal As Boolean = False

            ' Currency and decimal items are always right-aligned, whatever Alignment was passed.
            ' SumTotal is set only for these two types, and only when TotalOnly is true.
            If DataType = DataTypes.flexDTCurrency Then
                Alignment = TextAlignEnum.RightCenter
                If TotalOnly Then SumTotal = True
            ElseIf DataType = DataTypes.flexDTDecimal Then
                Alignment = TextAlignEnum.RightCenter
                If TotalOnly Then SumTotal = True
            End If

            strItem = LGS(Index, DefaultCaption)
            ' The array grows by one per call. UBound is then the new item's index, which is the
            ' value given to the column list below.
            ReDim Preserve mParent.mItems(UBound(mParent.mItems) + 1)
            With mParent.mItems(UBound(mParent.mItems))
                .Index = Index
                .Text = strItem
                .Field = UCase(Field)
                .Table = UCase(Table)
                .ViaTable = UCase(ViaTable)
                .DataType = DataType
                .Alignment = Alignment
                .QueryAs = UseTextInQuery
                .DropDown = DropDown
                .IsDesc = IsDesc
                .ColFormat = ColFormat
                .SumTotal = SumTotal
                .BCU_BMU = BCU_BMU
                .Budgets = Budgets
                .Visible = Visible
                .FlexId = 0
                ' With Expression 0 this call does not assign .Expression.
                If Expression > 0 Then
                    .Expression = FMAExpression(Expression, .Table, .Field, Field2)
                End If



                ' iOpt is always 0 in this method, so only Visible and Index > 1002 decide
                ' registration.
                If iOpt = 0 And Visible And Index > 1002 Then
                    mParent.tjfgColumns(iOpt).AddItem(strItem, UBound(mParent.mItems))
                End If
            End With
            ' Collapses a numbered series into one grid row. " 1 " becomes " 1-5 " for
            ' APPROVER_NAME_1 and " 1-13 " otherwise, and captions containing " 2 " to " 13 " are
            ' blanked. The spaced checks must come before the bare " 1" test, or " 10 " to " 13 "
            ' would be caught by it.
            If InStr(strItem, " 1 ") > 0 Then
                If UCase(Field) = "APPROVER_NAME_1" Then
                    strItem = Replace(strItem, " 1 ", " 1-5 ")
                Else
                    strItem = Replace(strItem, " 1 ", " 1-13 ")
                End If
            ElseIf InStr(strItem, " 2 ") > 0 Or _
                    InStr(strItem, " 3 ") > 0 Or _
                    InStr(strItem, " 4 ") > 0 Or _
                    InStr(strItem, " 5 ") > 0 Or _
                    InStr(strItem, " 6 ") > 0 Or _
                    InStr(strItem, " 7 ") > 0 Or _
                    InStr(strItem, " 8 ") > 0 Or _
                    InStr(strItem, " 9 ") > 0 Or _
                    InStr(strItem, " 10 ") > 0 Or _
                    InStr(strItem, " 11 ") > 0 Or _
                    InStr(strItem, " 12 ") > 0 Or _
                    InStr(strItem, " 13 ") > 0 Then
                strItem = ""
            ElseIf InStr(strItem, " 1") Then
                If UCase(Field) = "ASSET_TEXT_1" Then
                    strItem = Replace(strItem, " 1", " 1-6")
                ElseIf UCase(Field) = "DEBTOR_NAME" Or _
                        UCase(Field) = "CREDITOR_NAME" Or _
                        UCase(Field) = "ADDRESS_LINE_1" Or _
                        UCase(Field) = "APPROVER_1" Then
                    strItem = Replace(strItem, " 1", " 1-5")
                Else
                    strItem = Replace(strItem, " 1", " 1-4")
                End If
            ElseIf InStr(strItem, " 2") > 0 Or _
                    InStr(strItem, " 3") > 0 Or _
                    InStr(strItem, " 4") > 0 Or _
                    InStr(strItem, " 5") > 0 Or _
                    InStr(strItem, " 6") > 0 Then
                strItem = ""
            End If

            ' Blanked or invisible items stay in mItems, so the grid can have fewer rows than
            ' mItems has entries.
            If strItem.Length > 0 And Visible Then
                fgDataItems.AddItem(strItem)
            End If


        Catch ex As Exception
            ' Reports through Err.Description, which carries the same error as ex.
            MsgBoxTJ(Err.Description, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' ESPG/ESPP tables (case-insensitive) get the FMA_EURO prefix. Names starting with FMA_AD2
    ''' (case-sensitive) become a subquery aliased as the name, for example ASSET_DATA_23 with flex
    ''' id 57 gives "(SELECT * FROM EUROBS.ASSET_DATA_2 WHERE ASSET_FLEX_ID = 57) ASSET_DATA_23".
    ''' Everything else gets the FMA_VIEW prefix.
    ''' </summary>
    Public Function FMATable(ByVal Table As String) As String

        FMATable = ""

        If UCase(Mid(Table, 1, 4)) = "ESPG" Or UCase(Mid(Table, 1, 4)) = "ESPP" Then
            FMATable = FMA_EURO & "." & Table
        ElseIf StrComp(Strings.Left(Table, Len(FMA_AD2)), FMA_AD2, CompareMethod.Binary) = 0 Then
            Dim objADF As DataRowView
            ' The filter stays on the shared view after return. If no row matches, the loop does
            ' not run and the result stays "".
            mdvAssetFlexData.RowFilter = "ASSET_FLEX_SEQ = " & Mid(Table, Len(FMA_AD2) + 1)
            For Each objADF In mdvAssetFlexData
                FMATable = "(SELECT * FROM " & FMA_EURO & ".ASSET_DATA_2 WHERE ASSET_FLEX_ID = " & objADF("ASSET_FLEX_ID") & ") " & Table
                Exit Function
            Next
        Else
            FMATable = FMA_VIEW & "." & Table
        End If

    End Function

    ''' <summary>
    ''' Returns a SQL fragment for the given Index, and "" for any Index without a case. Apart from
    ''' Index 6, every column reference passes through FMATable, so ASSET_DATA_2 tables expand to
    ''' their subquery inside the expression.
    ''' </summary>
    Public Function FMAExpression(ByVal Index As Integer, Optional ByVal Table As String = "", Optional ByVal Field As String = "", Optional ByVal Field2 As String = "") As String

        FMAExpression = ""
        If Index = 1 Then
            'Age
            If DBIsSQLServer() Then
                ' Age in days. A null date is treated as 1901-01-01, so it yields a large age
                ' rather than NULL.
                FMAExpression = "DATEDIFF(D,ISNULL(" & FMATable(Table) & "." & Field & ",'19010101'),GETDATE())"
            Else
                FMAExpression = "TO_DATE(TO_CHAR(SYSDATE, 'YYYYMMDD'), 'YYYYMMDD') - TO_DATE(TO_CHAR(" & FMATable(Table) & "." & Field & ", 'YYYYMMDD'), 'YYYYMMDD')"
            End If
        ElseIf Index = 2 Then
            'positives only
            FMAExpression = "CASE SIGN(" & FMATable(Table) & "." & Field & ") WHEN 0 THEN 0 WHEN -1 THEN 0 WHEN 1 THEN abs(" & FMATable(Table) & "." & Field & ") END"
        ElseIf Index = 3 Then
            'negatives only
            FMAExpression = "CASE SIGN(" & FMATable(Table) & "." & Field & ") WHEN 0 THEN 0 WHEN -1 THEN abs(" & FMATable(Table) & "." & Field & ") WHEN 1 THEN 0 END"
        ElseIf Index = 4 Then
            'concatenate variable fields 1
            FMAExpression = "(" & FMATable(Table) & "." & Field & "||' '||" & FMATable(Table) & "." & Field2 & ")"
        ElseIf Index = 5 Then
            'concatenate variable fields 2 (delimeted by @ for popup description)
            FMAExpression = "(" & FMATable(Table) & "." & Field & "||'@'||" & FMATable(Table) & "." & Field2 & ")"
        ElseIf Index = 6 Then
            ' Index 6 returns Field unchanged, with no table prefix.
            FMAExpression = Field
        ElseIf Index = 7 Then

            If DBIsSQLServer() Then
                FMAExpression = "CASE " & FMATable(Table) & "." & Field & " WHEN 0 THEN NULL ELSE " & FMATable(Table) & "." & Field & " END"
            Else
                FMAExpression = "DECODE(" & FMATable(Table) & "." & Field & ", 0, NULL, " & FMATable(Table) & "." & Field & ")"
            End If
        ElseIf Index = 8 Then
            If DBIsSQLServer() Then
                ' CURRENCY_CODE and T90_HOME_CURRENCY are not qualified, so they must resolve
                ' unambiguously in the surrounding query.
                FMAExpression = "CASE CURRENCY_CODE WHEN '' THEN T90_HOME_CURRENCY ELSE " & FMATable(Table) & "." & Field & " END"
            Else
                FMAExpression = "DECODE(NVL(CURRENCY_CODE,'00'),'00',T90_HOME_CURRENCY, " & FMATable(Table) & "." & Field & ")"
            End If
        End If

    End Function

    ''' <summary>
    ''' Turns the first non-empty of Table, Field and Field2 into a title-case label. For example
    ''' Table "GL_BLNS_TY" becomes "Gl blns ty", then "GL Blns Ty", then "GL Balances TY" after the
    ''' table replacements.
    ''' </summary>
    Public Function FMAName(Optional ByVal Table As String = "", Optional ByVal Field As String = "", Optional ByVal Field2 As String = "") As String

        Dim str As String

        str = ""
        If Len(Table) > 0 Then
            str = Trim(Table)
        ElseIf Len(Field) > 0 Then
            str = Trim(Field)
        Else
            str = Trim(Field2)
        End If


        str = Replace(str, "_", " ")
        ' Strings of two characters or fewer skip case changes entirely and keep their original
        ' casing.
        If Len(str) > 2 Then
            str = UCase(Mid(str, 1, 1)) & LCase(Mid(str, 2, Len(str) - 1))
            Dim i As Integer
            For i = 1 To Len(str)
                If Mid(str, i, 1) = Space(1) Then
                    Mid(str, i + 1, 1) = UCase(Mid(str, i + 1, 1))
                    ' When Field is empty and a space falls in the first three characters, the
                    ' letter before it is also upper-cased, which turns a short prefix such as
                    ' "Gl" into "GL".
                    If i < 4 And Len(Field) = 0 Then
                        Mid(str, i - 1, 1) = UCase(Mid(str, i - 1, 1))
                    End If
                End If
            Next i
        End If

        If Len(Table) > 0 Then
            str = Replace(str, " Period", " (Period)")
            str = Replace(str, " Year", " (Year)")
            str = Replace(str, " Blns", " Balances")
            str = Replace(str, " Blnce", " Balance")
            str = Replace(str, "A Code", "A-Code")
            str = Replace(str, " Ly", " LY")
            str = Replace(str, " Ty", " TY")
        ElseIf Len(Field) > 0 Then
            str = Replace(str, "Ytd", "YTD")
            str = Replace(str, "Yyyy", "YYYY")
            str = Replace(str, "Ypp", "YPP")
            str = Replace(str, "A Code", "A-Code")
            str = Replace(str, " Ly", " LY")
            str = Replace(str, " Ty", " TY")
            str = Replace(str, " TYp", " Typ")
        Else
            str = Replace(str, " Number", "")
            str = Replace(str, "A Code", "A-Code")
            str = Replace(str, "Ytd", "YTD")
            str = Replace(str, "Yyyy", "")
            str = Replace(str, "Yypp", "")
        End If

        FMAName = Trim(str)

    End Function

    ''' <summary>
    ''' A non-empty company filter always gives DefaultCurrencyFormat. Otherwise decimal places come
    ''' from the database, re-queried only when FMACompany changes. 0 gives "#,##0;(#,##0)", and 2
    ''' gives "#,##0.00;(#,##0.00)".
    ''' </summary>
    Public ReadOnly Property HomeCurrencyFormat() As String
        Get
            If Len(Trim(gstrCompanyFilter)) > 0 Then
                HomeCurrencyFormat = DefaultCurrencyFormat
            Else

                If Len(mstrFMACompanyForDecPlaces) = 0 Or Not (mstrFMACompanyForDecPlaces = FMACompany) Then
                    miFMAHomeCurrencyDecPlaces = CNullInt(GetField(SQLSpecificDB("SELECT SUBSTR(PAR_DATA,54,1) FROM EUROBS.ESPPAR WHERE SUBSTR(PAR_DBKEY,5,2) = '90' AND SUBSTR(PAR_DBKEY,2,3) != '000' AND SUBSTR(PAR_DBKEY,2,3) = '" & Replace(FMACompany, "'", "''") & "'")))
                    mstrFMACompanyForDecPlaces = FMACompany
                End If
                If miFMAHomeCurrencyDecPlaces = 0 Then
                    HomeCurrencyFormat = "#,##0"
                Else
                    HomeCurrencyFormat = "#,##0." & StrDup(miFMAHomeCurrencyDecPlaces, "0")
                End If
                HomeCurrencyFormat = HomeCurrencyFormat & ";(" & HomeCurrencyFormat & ")"

            End If
        End Get
    End Property

    ''' <summary>
    ''' Setting a different row raises RowColChange, which reloads the data items for that set.
    ''' </summary>
    Public Property Row() As Integer
        Get
            Row = fgDataSets.Row
        End Get
        Set(ByVal Value As Integer)
            fgDataSets.Row = Value
        End Set
    End Property

    ''' <summary>
    ''' When the current row already holds the id, setting Row again would not raise RowColChange,
    ''' so the handler is called directly to force a reload. Otherwise the first matching row is
    ''' expanded, selected and scrolled into view. A miss returns False and leaves the selection
    ''' unchanged.
    ''' </summary>
    Public Function IsUserData(ByVal UserData As Integer) As Boolean
        With fgDataSets
            If .Rows(.Row).UserData = UserData Then
                fgDataSets_RowColChange(Me, Nothing)
                Application.DoEvents()
                IsUserData = True
            Else
                For intRow As Integer = .Rows.Fixed To .Rows.Count - 1
                    If .Rows(intRow).UserData = UserData Then

                        .Rows(intRow).Node.Expanded = True
                        Application.DoEvents()
                        .Row = intRow
                        .ShowCell(.Row, 0)
                        Application.DoEvents()
                        IsUserData = True
                        Exit Function
                    End If
                Next intRow
                IsUserData = False
            End If
        End With
    End Function

    ''' <summary>
    ''' With Item given, the first row with a positive id whose digits appear anywhere in Item wins.
    ''' For example Item "504;1001" matches row 504, and UserData is ignored. Selecting the row
    ''' reloads its items through RowColChange.
    ''' </summary>
    Public Function IsValid(ByVal UserData As Integer, Optional ByVal Item As String = "") As Boolean

        With fgDataSets
            For intRow As Integer = .Rows.Fixed To .Rows.Count - 1
                If Item.Length > 0 Then
                    If .Rows(intRow).UserData > 0 Then
                        If InStr(Item, .Rows(intRow).UserData) > 0 Then
                            .Row = intRow
                            IsValid = True
                            Exit Function
                        End If
                    End If
                Else
                    If .Rows(intRow).UserData = UserData Then
                        .Row = intRow
                        IsValid = True
                        Exit Function
                    End If
                End If
            Next intRow
        End With

        IsValid = False

    End Function

    ''' <summary>
    ''' Maps any index within the six 13-wide ranges to its range start plus Period-1. For example
    ''' Index 1185 and Period 3 give 1180. An index outside the ranges starts from 0, so Period 4
    ''' gives 3. A Period of 1 or less returns the range start.
    ''' </summary>
    Friend Function GetIndex(ByVal Index As Integer, ByVal Period As Integer) As Integer

        GetIndex = 0
        Select Case Index
            Case 1178 To 1190 'DEPNTRAN
                GetIndex = 1178
            Case 1295 To 1307 'ASSTRAN
                GetIndex = 1295
            Case 1261 To 1273 'BTTRAN
                GetIndex = 1261
            Case 1471 To 1483 'WSOPLUS1
                GetIndex = 1471
            Case 1361 To 1373 'SUBTRAN
                GetIndex = 1361
            Case 1484 To 1496 'WSOPLUS2
                GetIndex = 1484
        End Select
        'This is fine as none of the above are counter-fields. Leave counter fields later in list.
        If Period > 1 Then GetIndex = GetIndex + Period - 1

    End Function


    ''' <summary>
    ''' Rows added with UserData 0 become tree nodes and get a light green style on every column.
    ''' Other ids stay ordinary rows.
    ''' </summary>
    Private Sub AddItem(ByVal Item As String, ByVal UserData As Integer)

        With fgDataSets
            .AddItem(Item)
            .Rows(.Rows.Count - 1).UserData = UserData
            .Rows(.Rows.Count - 1).IsNode = (UserData = 0)
            If .Rows(.Rows.Count - 1).IsNode Then
                Dim CS As C1.Win.C1FlexGrid.CellStyle
                CS = .Styles.Add("altFrozen")
                CS.BackColor = Color.FromArgb(213, 255, 200)
                For intCol As Integer = 0 To .Cols.Count - 1
                    .SetCellStyle(.Rows.Count - 1, intCol, CS)
                Next intCol
            End If
        End With

    End Sub


    ''' <summary>
    ''' Collapses every node row except Row. The default -1 matches no row, so all nodes collapse.
    ''' </summary>
    Private Sub CloseUp(Optional ByVal Row As Integer = -1)

        With fgDataSets
            For intRow As Integer = .Rows.Fixed To .Rows.Count - 1
                If intRow <> Row Then
                    If .Rows(intRow).IsNode Then
                        .Rows(intRow).Node.Expanded = False
                    End If
                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' The SplitContainer's Resize handler then re-lays out both panels.
    ''' </summary>
    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        SplitContainer.SetBounds(0, 0, DisplayRectangle.Width, DisplayRectangle.Height)
    End Sub

    Private Sub SplitContainer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles SplitContainer.Resize
        ' Reuses the splitter handler so panel layout runs on both resize and drag. The handler
        ' does not read its arguments, so passing Nothing is harmless.
        SplitContainer_SplitterMoved(Me, Nothing)
    End Sub

    Private Sub SplitContainer_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer.SplitterMoved

        With SplitContainer.Panel1
            pnlDataSets.SetBounds(0, 0, .DisplayRectangle.Width, .DisplayRectangle.Height)
        End With
        With SplitContainer.Panel2
            pnlDataItems.SetBounds(0, 0, .Width, .Height)
        End With

    End Sub

    Private Sub pnlDataSets_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlDataSets.Resize

        With pnlDataSets
            ' A 1-pixel line sits at the right edge, and the grid is inset to x = 1 with width -
            ' 2. With the left line in the other pane, this draws a rule on each side of the
            ' splitter.
            pnlGridLineRight.SetBounds(.DisplayRectangle.Width - 1, 0, pnlGridLineRight.Width, .DisplayRectangle.Height)
            fgDataSets.SetBounds(1, 0, .DisplayRectangle.Width - 2, .DisplayRectangle.Height)
        End With

    End Sub


    Private Sub pnlDataItems_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlDataItems.Resize

        With pnlDataItems
            pnlGridLineLeft.SetBounds(0, 0, pnlGridLineLeft.Width, .DisplayRectangle.Height)
            fgDataItems.SetBounds(1, 0, .DisplayRectangle.Width - 2, .DisplayRectangle.Height)
        End With

    End Sub

    Private Sub fgDataSets_BeforeCollapse(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgDataSets.BeforeCollapse

        ' Makes the collapsed node current, which raises RowColChange. A heading row has UserData
        ' 0, so the item grid is cleared and disabled.
        fgDataSets.Row = e.Row

    End Sub

    Private Sub fgDataSets_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgDataSets.RowColChange

        With fgDataSets
            ' Skips the load when there are no body rows or the selection is on the header or at
            ' -1. Column 0's caption becomes DataSetName.
            If .Rows.Count > .Rows.Fixed Then
                If .Row >= .Rows.Fixed Then
                    LoadDataItems(.Rows(.Row).UserData, .Rows(.Row)(0))
                End If
            End If
        End With

    End Sub

End Class
