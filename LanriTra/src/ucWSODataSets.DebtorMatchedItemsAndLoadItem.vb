Imports C1.Win.C1FlexGrid

Partial Public Class ucWSODataSets
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

#End Region
    'FMA

    ''' <summary>
    ''' The call order, not the Index value, decides each column's position in mItems and in both
    ''' lists. The _L fields are the matched item and the _R fields are the matching item.
    ''' </summary>
    Private Sub LoadDebtorAccountMatchedItems()
        ' The arguments are positional: the blank slots skip Field2, DataType, ViaTable,
        ' Expression and UseTextInQuery. Only the format, the alignment and the dropdown type are
        ' supplied.
        LoadItem(ucWSODataSets.FMA_1001, FMA_DMI, "Company Number", "COMPANY_NUMBER", , , "000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtCompany)
        LoadItem(1002, FMA_DMI, "Company Name", "COMPANY_NAME", )
        LoadItem(1003, FMA_DMI, "Ledger Number", "LEDGER_NUMBER", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtLedgNumDeb)
        LoadItem(ucWSODataSets.FMA_1004, FMA_DMI, "Account Number", "ACCOUNT_NUMBER", , , "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1005, FMA_DMI, "Account Name", "ACCOUNT_NAME")
        ' The trailing True is the thirteenth argument, IsDesc. It sits after the dropdown type,
        ' with the format and alignment left at their defaults.
        LoadItem(1309, FMA_DMI, "Account Status", "ACCOUNT_STATUS", , , , , , , , clsWSOCombos.DropDownTypes.ddtStatus, True)
        LoadItem(1006, FMA_DMI, "Country Code", "COUNTRY_CODE", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtCountry)
        LoadItem(1248, FMA_DMI, "Related Account Number", "RELATED_ACCOUNT", , , "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1253, FMA_DMI, "Related Account Name", "RELATED_ACCOUNT_NAME")
        LoadItem(1007, FMA_DMI, "Payment Terms Code", "PAYMENT_TERMS_CODE", , , , , , , , clsWSOCombos.DropDownTypes.ddtPayTerCod)
        LoadItem(1008, FMA_DMI, "Payment Terms", "PAYMENT_TERMS_NAME")
        LoadItem(1009, FMA_DMI, "Credit Type", "CREDIT_TYPE", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtCreditType)
        LoadItem(1010, FMA_DMI, "Master Account", "MASTER_ACCOUNT", , , "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1011, FMA_DMI, "Reporting Code", "REPORTING_CODE", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtRepCode)
        LoadItem(1012, FMA_DMI, "Administration Code", "ADMINISTRATION_CODE", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtAdminCode)
        LoadItem(1013, FMA_DMI, "Selector A", "SELECTOR_A", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtSelectA)
        LoadItem(1014, FMA_DMI, "Selector B", "SELECTOR_B", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtSelectB)

        LoadItem(1410, FMA_DMI, "Matched: Voucher Group", "VOUCHER_GROUP_L", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1411, FMA_DMI, "Matched: Voucher Number", "VOUCHER_NUMBER_L", , , "000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        ' Date columns set only the data type and the alignment and pass no format string.
        LoadItem(1412, FMA_DMI, "Matched: Voucher Date", "VOUCHER_DATE_L", , DataTypes.flexDTDate, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1413, FMA_DMI, "Matched: Book Date", "BOOK_DATE_L", , DataTypes.flexDTDate, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1414, FMA_DMI, "Matched: Due Date", "DUE_DATE_L", , DataTypes.flexDTDate, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1415, FMA_DMI, "Matched: Text", "TEXT_L", )
        LoadItem(1416, FMA_DMI, "Matched: Reference", "REFERENCE_L", )
        LoadItem(1417, FMA_DMI, "Matched: Currency", "CURRENCY_SYMBOL_L", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtCurrency)
        ' The RightCenter passed here is redundant, because LoadItem forces right alignment for
        ' every currency column.
        LoadItem(1418, FMA_DMI, "Matched: Debit (Before)", "DEBIT_BEFORE", , DataTypes.flexDTCurrency, DefaultCurrencyFormat, C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)
        LoadItem(1419, FMA_DMI, "Matched: Debit (After)", "DEBIT_AFTER", , DataTypes.flexDTCurrency, DefaultCurrencyFormat, C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)
        LoadItem(1420, FMA_DMI, "Matched: Credit (Before)", "CREDIT_BEFORE", , DataTypes.flexDTCurrency, DefaultCurrencyFormat, C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)
        LoadItem(1421, FMA_DMI, "Matched: Credit (After)", "CREDIT_AFTER", , DataTypes.flexDTCurrency, DefaultCurrencyFormat, C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)
        ' A percentage is typed as currency, so it gets the two-decimal currency format and right
        ' alignment.
        LoadItem(1422, FMA_DMI, "Potential Discount %", "DISC_PERCENT_L", , DataTypes.flexDTCurrency, DefaultCurrencyFormat, C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)
        LoadItem(1423, FMA_DMI, "Potential Discount", "DISC_AMOUNT_L", , DataTypes.flexDTCurrency, DefaultCurrencyFormat, C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)
        LoadItem(1424, FMA_DMI, "Discount Date", "DISC_DATE_L", , DataTypes.flexDTDate, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1425, FMA_DMI, "Discount Taken", "DISC_APPLIED", , DataTypes.flexDTCurrency, DefaultCurrencyFormat, C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)

        LoadItem(1426, FMA_DMI, "Matching: Voucher Group", "VOUCHER_GROUP_R", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1427, FMA_DMI, "Matching: Voucher Number", "VOUCHER_NUMBER_R", , , "000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1428, FMA_DMI, "Matching: Voucher Date", "VOUCHER_DATE_R", , DataTypes.flexDTDate, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1429, FMA_DMI, "Matching: Book Date", "BOOK_DATE_R", , DataTypes.flexDTDate, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1430, FMA_DMI, "Matching: Text", "TEXT_R", )
        LoadItem(1431, FMA_DMI, "Matching: Reference", "REFERENCE_R", )
        LoadItem(1432, FMA_DMI, "Matching: Currency", "CURRENCY_SYMBOL_R", , , , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtCurrency)
        LoadItem(1433, FMA_DMI, "Matching: Total Debit", "TOTAL_DEBIT", , DataTypes.flexDTCurrency, DefaultCurrencyFormat, C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)
        LoadItem(1434, FMA_DMI, "Matching: Total Credit", "TOTAL_CREDIT", , DataTypes.flexDTCurrency, DefaultCurrencyFormat, C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)

        LoadItem(1401, FMA_DMI, "Match User", "MATCH_USER", )
        ' Index 1400 is registered after 1401, so it is listed after Match User.
        LoadItem(1400, FMA_DMI, "Match Date/Time", "MPH_MATCH_DATE_TIME", , DataTypes.flexDTDate, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)

    End Sub

    ''' <summary>
    ''' Each call appends one descriptor to mParent.mItems. A visible item is also added to the
    ''' column list with its mItems position as item data. Its caption, possibly rewritten to stand
    ''' for a numbered series, goes into fgDataItems.
    ''' </summary>
    Private Sub LoadItem(ByVal Index As Integer, ByVal Table As String, ByVal DefaultCaption As String, ByVal Field As String, Optional ByVal Field2 As String = "", Optional ByVal DataType As DataTypes = DataTypes.flexDTString, Optional ByVal ColFormat As String = "", Optional ByVal Alignment As C1.Win.C1FlexGrid.TextAlignEnum = TextAlignEnum.LeftCenter, Optional ByVal ViaTable As String = "", Optional ByVal Expression As Integer = 0, Optional ByVal UseTextInQuery As Boolean = False, Optional ByVal DropDown As clsWSOCombos.DropDownTypes = clsWSOCombos.DropDownTypes.ddtNone, Optional ByVal IsDesc As Boolean = False, Optional ByVal TotalOnly As Boolean = False, Optional ByVal BCU_BMU As Boolean = False, Optional ByVal Budgets As Boolean = False, Optional ByVal Visible As Boolean = True)
        Dim lngItem As Integer
        Dim bolTotalOnly As Boolean = False
        Dim strDefault As String

        Try

            lngItem = 0

            ' Currency and decimal items are always right-aligned, whatever Alignment was passed.
            ' TotalOnly takes effect only for these two types and is ignored for the rest.
            If DataType = DataTypes.flexDTCurrency Then
                Alignment = TextAlignEnum.RightCenter
                If TotalOnly Then bolTotalOnly = True
            ElseIf DataType = DataTypes.flexDTDecimal Then
                Alignment = TextAlignEnum.RightCenter
                If TotalOnly Then bolTotalOnly = True
            End If

            ' The returned text is used for the stored item, the column list and the grid caption
            ' below. The Index and the default caption are passed in.
            strDefault = LGS(Index, DefaultCaption, 0, "", "", False, False, Nothing)

            ' Grows the array by one slot per call and copies the existing entries each time.
            ' UBound throws if mItems is Nothing, and the Catch below then reports the error.
            ReDim Preserve mParent.mItems(UBound(mParent.mItems) + 1)
            With mParent.mItems(UBound(mParent.mItems))
                .Index = Index
                .Text = strDefault
                ' Field, table and via-table names are stored upper-case whatever case the caller
                ' used.
                .Field = UCase(Field)
                .Table = UCase(Table)
                .ViaTable = UCase(ViaTable)
                .DataType = DataType
                .Alignment = Alignment
                .QueryAs = UseTextInQuery
                .DropDown = DropDown
                .IsDesc = IsDesc
                .ColFormat = ColFormat
                .SumTotal = bolTotalOnly
                .BCU_BMU = BCU_BMU
                .Budgets = Budgets
                .Visible = Visible
                .FlexId = 0

                ' An expression is built only for a positive Expression code. It receives the
                ' already upper-cased table and field.
                If Expression > 0 Then .Expression = FMAExpression(Expression, .Table, .Field, Field2)
            End With
            ' The column list gets every visible item with its unaltered caption, before the
            ' series rewriting below changes strDefault.
            If lngItem = 0 And Visible Then
                mParent.tjfgColumns(0).AddItem(strDefault, UBound(mParent.mItems), False, 0)
            End If

            ' Collapses numbered series into one grid entry. For example, "Period 1 Amount"
            ' becomes "Period 1-13 Amount" and "Period 2 Amount" is blanked so it is skipped.
            ' APPROVER_NAME_1 instead gets " 1-5 ".
            If (InStr(strDefault, " 1 ") > 0) Then
                If UCase(Field) = "APPROVER_NAME_1" Then
                    strDefault = Replace(strDefault, " 1 ", " 1-5 ")
                Else
                    strDefault = Replace(strDefault, " 1 ", " 1-13 ")
                End If
            ElseIf InStr(strDefault, " 2 ") > 0 Or InStr(strDefault, " 3 ") > 0 Or InStr(strDefault, " 4 ") > 0 Or InStr(strDefault, " 5 ") > 0 Or InStr(strDefault, " 6 ") > 0 Or InStr(strDefault, " 7 ") > 0 Or InStr(strDefault, " 8 ") > 0 Or InStr(strDefault, " 9 ") > 0 Or InStr(strDefault, " 10 ") > 0 Or InStr(strDefault, " 11 ") > 0 Or InStr(strDefault, " 12 ") > 0 Or InStr(strDefault, " 13 ") > 0 Then
                strDefault = ""
            Else
                ' Handles numbers without a following space. "Text 1" becomes "Text 1-4" by
                ' default, ASSET_TEXT_1 gets "1-6", and the name, address and approver fields get
                ' "1-5". Captions containing " 2" to " 6" are blanked.
                If (InStr(strDefault, " 1") <> 0) Then
                    If UCase(Field) = "ASSET_TEXT_1" Then
                        strDefault = Replace(strDefault, " 1", " 1-6")
                    ElseIf UCase(Field) = "DEBTOR_NAME" Or UCase(Field) = "CREDITOR_NAME" Or UCase(Field) = "ADDRESS_LINE_1" Or UCase(Field) = "APPROVER_1" Then
                        strDefault = Replace(strDefault, " 1", " 1-5")
                    Else
                        strDefault = Replace(strDefault, " 1", " 1-4")
                    End If
                ElseIf InStr(strDefault, " 2") > 0 Or InStr(strDefault, " 3") > 0 Or InStr(strDefault, " 4") > 0 Or InStr(strDefault, " 5") > 0 Or InStr(strDefault, " 6") > 0 Then
                    strDefault = ""
                End If
            End If

            ' Only non-empty visible captions reach the grid. The grid therefore holds one entry
            ' per series while the column list holds every visible item.
            If strDefault.Length > 0 And Visible Then fgDataItems.AddItem(strDefault)
        Catch ex As Exception
            ' Errors are shown to the user and not rethrown, so the calling method continues with
            ' its next item. A failure after the ReDim leaves a partly filled slot in mItems.
            MsgBoxTJ(Err.Description, MsgBoxStyle.Exclamation, MessageBoxIcon.Exclamation, "", 0, "", Nothing, CType(-1, MessageBoxDefaultButton))
        End Try
    End Sub


    ''FMA
    Private Sub SetRestrictions()
        Dim dvRestrictions As DataView
        Dim i As Integer
        Dim strCode As String

        ' Finds the user's T4 parameter record by company and the first three characters of the
        ' user ID. A space is padded on so that two-character IDs still fill the key. Characters
        ' 28-29 of that record select T5 records marked 'WSO', and the query returns 44 characters
        ' of each. Quotes are doubled so the values stay inside the SQL literals.
        dvRestrictions = GetView(SQLSpecificDB("Select SUBSTR(T5.PAR_DATA,26,44) " & _
                                               " From EUROBS.ESPPAR T4, EUROBS.ESPPAR T5" & _
                                               " Where SUBSTR(T4.PAR_DBKEY,2,3) = '" & Replace(FMACompany, "'", "''") & "'" & _
                                               "  And SUBSTR(T4.PAR_DBKEY,5,2) = 'T4'" & _
                                               "  And SUBSTR(T4.PAR_DBKEY,8,3)='" & Replace(Strings.Left(gApp.CurrentFMAUser.UserID & " ", 3), "'", "''") & "'" & _
                                               "  And SUBSTR(T5.PAR_DBKEY,2,3) = '" & Replace(FMACompany, "'", "''") & "'" & _
                                               "  And SUBSTR(T5.PAR_DBKEY,5,2) = 'T5'" & _
                                               "  And SUBSTR(T5.PAR_DBKEY,8,2) = SUBSTR(T4.PAR_DATA,28,2)" & _
                                               "  And SUBSTR(T5.PAR_DATA,18,3) = 'WSO'"), False)

        ' Codes are appended to whatever mstrRestrictions already holds. Nulls, blanks, "+" and
        ' "ALL" are skipped. For example, rows "A1", "+" and "B2" give "A1,B2".
        For i = 0 To dvRestrictions.Count - 1
            If Not IsDBNull(dvRestrictions(i)(0)) Then
                strCode = dvRestrictions(i)(0).ToString.Trim
                If strCode.Length <> 0 And strCode <> "+" And strCode.ToUpper <> "ALL" Then
                    If mstrRestrictions.Length > 0 Then mstrRestrictions += ","
                    mstrRestrictions += strCode
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' An empty restriction string allows every code. Otherwise a leading "-" starts the result at
    ''' True (a deny-list) and its absence starts it at False (an allow-list). A match on the code
    ''' flips the result once.
    ''' </summary>
    Private Function IsAllowed(ByVal Code As String) As Boolean
        Dim i As Integer

        If Len(mstrRestrictions) > 0 Then
            If Mid(mstrRestrictions, 1, 1) = "-" Then
                IsAllowed = True
            Else
                IsAllowed = False
            End If
            ' A plain substring search over the whole string, separators included, with no
            ' per-code splitting.
            If InStr(1, mstrRestrictions, Code) > 0 Then
                IsAllowed = Not IsAllowed
            Else
                ' A "/" marks a range of three-character codes. In "AB1/AB5", the two characters
                ' before the slot three before the slash must equal the code's first two
                ' characters. The code's last character must then fall between the characters just
                ' before the slash and three after it, so "AB3" matches. Only the first matching
                ' range flips the result.
                For i = 1 To Len(mstrRestrictions)
                    If Mid(mstrRestrictions, i, 1) = "/" Then
                        If Mid(mstrRestrictions, i - 3, 2) = Strings.Left(Code, 2) Then
                            If Mid(mstrRestrictions, i - 1, 1) <= Strings.Right(Code, 1) And Mid(mstrRestrictions, i + 3, 1) >= Strings.Right(Code, 1) Then
                                IsAllowed = Not IsAllowed
                                Exit For
                            End If
                        End If
                    End If
                Next
            End If
        Else
            IsAllowed = True
        End If
    End Function
    ''' <summary>
    ''' Returns a schema-qualified name, or for ASSET_DATA_2 tables a whole LEFT JOIN clause. It
    ''' returns "" when no flex row matches the sequence.
    ''' </summary>
    Public Function FMATable(ByVal Table As String) As String
        Dim drv As DataRowView

        FMATable = ""
        ' The ESPG and ESPP prefixes are compared case-insensitively and the ASSET_DATA_2 prefix
        ' case-sensitively. Any other table falls through to the FMAVIEW schema.
        If UCase(Mid(Table, 1, 4)) = "ESPG" Or UCase(Mid(Table, 1, 4)) = "ESPP" Then
            FMATable = "EUROBS." & Table
        ElseIf StrComp(Strings.Left(Table, Len(FMA_AD2)), FMA_AD2) = 0 Then
            ' mdvAssetFlexData must already be loaded. The text after the prefix is used unchanged
            ' as the sequence number in the filter.
            mdvAssetFlexData.RowFilter = "ASSET_FLEX_SEQ = " & Mid(Table, Len(FMA_AD2) + 1)
            For Each drv In mdvAssetFlexData
                ' Table becomes the join alias. The join conditions refer to
                ' FMAVIEW.WSO_FIXED_ASSETS_MASTER_DATA, so the caller's query must already include
                ' that view.
                FMATable = _
                        " LEFT JOIN EUROBS.ASSET_DATA_2 " & Table & _
                            " ON ASSET_FLEX_ID = " & drv.Item("ASSET_FLEX_ID") & _
                            " AND RTRIM(SUBSTR(ASS_KEY,1,3)) = FMAVIEW.WSO_FIXED_ASSETS_MASTER_DATA.COMPANY_NUMBER" & _
                            " AND RTRIM(SUBSTR(ASS_KEY,4,3)) = FMAVIEW.WSO_FIXED_ASSETS_MASTER_DATA.FIXED_ASSETS_LEDGER" & _
                            " AND RTRIM(SUBSTR(ASS_KEY,7,9)) = FMAVIEW.WSO_FIXED_ASSETS_MASTER_DATA.FIXED_ASSET_NUMBER"
                ' Only the first row that passes the filter is used.
                Exit For
            Next
        Else
            FMATable = "FMAVIEW." & Table
        End If
    End Function

End Class
