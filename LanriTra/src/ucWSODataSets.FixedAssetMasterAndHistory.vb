Imports System.Runtime.InteropServices
Imports C1.C1Excel
Imports TJCharacterTranslation

Partial Public Class ucWSODataSets
    Inherits System.Windows.Forms.UserControl

#Region " Component Designer "

#End Region

#Region " Fixed Assets Module "

#End Region

#Region " Fixed Asset Master "

    ''' <summary>
    ''' Registers the master-data columns in a fixed order, with the identity, location, cost
    ''' centre, supplier and channel a depreciation columns first and the optional notes last.
    ''' </summary>
    Private Sub LoadFixedAssetMasterData(Optional ByVal IncludingNotes As Boolean = False)

        ' The company column is the only one here given 0 in that argument position, and it is
        ' tied to the company drop-down.
        LoadItem(FMA_1001, FMA_FAM, "Company Number", "COMPANY_NUMBER", , DataTypes.flexDTString, "000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , 0, , clsWSOCombos.DropDownTypes.ddtCompany)
        LoadItem(1002, FMA_FAM, "Company Name", "COMPANY_NAME")
        LoadItem(1112, FMA_FAM, "Capital Project Number", "CAPITAL_PROJECT_NUMBER", , DataTypes.flexDTString, "0000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1279, FMA_FAM, "Fixed Assets Ledger", "FIXED_ASSETS_LEDGER", , DataTypes.flexDTString, "000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtFALedger)
        LoadItem(1280, FMA_FAM, "Fixed Assets Ledger Title", "FIXED_ASSETS_LEDGER_TITLE")
        LoadItem(1281, FMA_FAM, "Assets Type", "ASSETS_TYPE", , DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtAssetType)
        LoadItem(1282, FMA_FAM, "Assets Type Title Description", "ASSETS_TYPE_DESCRIPTION")
        LoadItem(1283, FMA_FAM, "Location Code", "LOCATION_CODE", , DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtLocation)
        LoadItem(1163, FMA_FAM, "Location Description", "LOCATION_DESCRIPTION")
        LoadItem(FMA_1096, FMA_FAM, "Cost Centre", "COST_CENTRE", , DataTypes.flexDTString, "00000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1097, FMA_FAM, "Cost Centre Title", "COST_CENTRE_TITLE")
        LoadItem(1103, FMA_FAM, "Fixed Asset Number", "FIXED_ASSET_NUMBER")
        LoadItem(1158, FMA_FAM, "Fixed Asset Description", "FIXED_ASSET_DESCRIPTION")
        ' Status and the method description (1278) are the only master columns that pass the
        ' trailing True. The description shares the depreciation-method drop-down type with the
        ' method code.
        LoadItem(1060, FMA_FAM, "Fixed Asset Status", "FIXED_ASSET_STATUS", , DataTypes.flexDTString, , , , , , clsWSOCombos.DropDownTypes.ddtStatus, True)
        LoadItem(1114, FMA_FAM, "Date Acquired", "DATE_ACQUIRED", , DataTypes.flexDTDate, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1160, FMA_FAM, "Serial Number", "SERIAL_NUMBER", , DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1113, FMA_FAM, "Supplier Account Number", "SUPPLIER_ACCOUNT_NUMBER", , DataTypes.flexDTString, "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1159, FMA_FAM, "Supplier Name", "SUPPLIER_NAME")
        LoadItem(1118, FMA_FAM, "Channel a: Method", "DEPN_METHOD_A", , DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtDepnMeth)
        LoadItem(1278, FMA_FAM, "Channel a: Method Description", "DEPN_METHOD_DESC_A", , DataTypes.flexDTString, , , , , , clsWSOCombos.DropDownTypes.ddtDepnMeth, True)
        ' Life and percentage are the only master columns that pass 7 in this position, and they
        ' are aligned right as numbers.
        LoadItem(1125, FMA_FAM, "Channel a: Life", "ASSET_LIFE_A", , DataTypes.flexDTDecimal, , C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, , 7)
        LoadItem(1119, FMA_FAM, "Channel a: Percentage", "DEPN_PERCENTAGE_A", , DataTypes.flexDTCurrency, DefaultCurrencyFormat, C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, , 7)
        LoadItem(1123, FMA_FAM, "Channel a: Start Date", "DEPN_START_DATE_A", , DataTypes.flexDTDate, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1124, FMA_FAM, "Channel A: End Date", "DEPN_END_DATE_A", , DataTypes.flexDTDate, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)

        ' The six free-text note columns are left out by default and are added only when the
        ' caller asks for them, always after the depreciation columns.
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
    ''' Appends one additional report item to the parent for each active user-defined asset field of
    ''' the given ledger. Nothing here clears the parent's list, so calling it again for the same
    ''' ledger adds the same fields a second time.
    ''' </summary>
    Public Sub AddAdditionalFixedAssets(ByVal AssetLedger As String)

        ' An empty ledger code returns at once, with no query and with the parent left unchanged.
        If AssetLedger.Length = 0 Then Exit Sub

        ' Doubling single quotes keeps a ledger code that contains an apostrophe inside one SQL
        ' literal. Only rows with status 1 for the current company are read, and they are sorted
        ' by ASSET_FLEX_SEQ so items are appended in sequence order.
        Dim mSQL As String = "SELECT * " & _
                                    "FROM EUROBS.ASSET_DATA_2F " & _
                                    "WHERE ASSET_LEDGER = '" & Replace(AssetLedger, "'", "''") & "' " & _
                                    "AND COMPANY = " & FMACompany & " " & _
                                    "AND STATUS = 1 " & _
                                    "ORDER BY ASSET_FLEX_SEQ"

        mdvAssetFlexData = GetView(SQLSpecificDB(mSQL), False)

        With mParent
            Dim FieldLen As Integer
            Dim DecPlaces As Integer
            Dim ZeroHash As String
            For Each mRow As DataRowView In mdvAssetFlexData
                ' The count is raised before the array is grown, so each row lands at the index
                ' equal to the new count and this loop never writes index 0.
                .AdditionalItemsCount += 1
                ReDim Preserve .mAdditionalItems(.AdditionalItemsCount)

                With .mAdditionalItems(.AdditionalItemsCount)

                    ' C and L share the text settings, D is read as a date, and N reads the
                    ' separate numeric column ASSET_FLEX_NO. Any other type code leaves field,
                    ' alignment, data type, expression and format as this method found them.
                    Select Case mRow("ASSET_FLEX_TYPE")
                        Case "C", "L"
                            .Field = "ASSET_FLEX_DATA"
                            .Alignment = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                            .DataType = DataTypes.flexDTString
                            .Expression = ""
                            .ColFormat = ""
                        Case "D" ' date
                            .Field = "ASSET_FLEX_DATA"
                            .Alignment = C1.Win.C1FlexGrid.TextAlignEnum.GeneralCenter
                            .DataType = DataTypes.flexDTDate
                            .Expression = ""
                            .ColFormat = ""
                        Case "N"
                            .Field = "ASSET_FLEX_NO"
                            .Alignment = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                            .DataType = DataTypes.flexDTDecimal

                            ' A null length or decimal count is treated as zero, and with both
                            ' zero the format ends up as 0;(0) and the expression as / 1.
                            If IsDBNull(mRow("ASSET_FLEX_LEN")) = True Then
                                FieldLen = 0
                            Else
                                FieldLen = mRow("ASSET_FLEX_LEN")
                            End If

                            If IsDBNull(mRow("ASSET_FLEX_DEC")) = True Then
                                DecPlaces = 0
                            Else
                                DecPlaces = mRow("ASSET_FLEX_DEC")
                            End If

                            ' build up database conversion sub strings
                            .Expression = " / 1" & StrDup(DecPlaces, "0")

                            ' A positive leading-zero flag fills the integer positions with # so
                            ' leading zeros are suppressed, and otherwise 0 pads them.
                            If mRow("ASSET_FLEX_SLZ") > 0 Then
                                ZeroHash = "#"
                            Else
                                ZeroHash = "0"
                            End If

                            ' build up format strings
                            If (FieldLen - DecPlaces) < 2 Then
                                .ColFormat = "0"
                            Else
                                .ColFormat = StrDup(FieldLen - DecPlaces - 1, ZeroHash) & "0"
                            End If
                            ' Only formats longer than three characters get a comma, and the comma
                            ' makes the numeric format group thousands.
                            If Len(.ColFormat) > 3 Then
                                .ColFormat = Strings.Left(.ColFormat, Len(.ColFormat) - 3) & "," & Mid(.ColFormat, Len(.ColFormat) - 2)
                            End If
                            If DecPlaces > 0 Then
                                .ColFormat = .ColFormat & "." & StrDup(DecPlaces, "0")
                            End If
                            ' Adds a negative section that repeats the positive pattern inside
                            ' parentheses, matching DefaultCurrencyFormat.
                            .ColFormat = .ColFormat & ";(" & .ColFormat & ")"
                    End Select

                    ' These settings are applied to every row whatever its type. The caption comes
                    ' from ASSET_FLEX_NAME and the id from ASSET_FLEX_ID.
                    .Table = UCase(FMA_AD2 & mRow("ASSET_FLEX_SEQ"))
                    .Text = mRow("ASSET_FLEX_NAME").ToString
                    .FlexId = mRow("ASSET_FLEX_ID")
                    .QueryAs = True
                    .ViaTable = ""
                    ' Additional fields are never given a drop-down or a description flag here.
                    .DropDown = 0
                    .IsDesc = False

                End With
            Next
        End With

    End Sub

#End Region

#Region " Fixed Asset History "

    ''' <summary>
    ''' Repeats the master identity, status and channel a columns, leaving out serial number,
    ''' supplier and notes, then adds account, voucher and amount columns.
    ''' </summary>
    Private Sub LoadFixedAssetHistory()

        LoadItem(FMA_1001, FMA_FAH, "Company Number", "COMPANY_NUMBER", , DataTypes.flexDTString, "000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , 0, , clsWSOCombos.DropDownTypes.ddtCompany)
        LoadItem(1002, FMA_FAH, "Company Name", "COMPANY_NAME")
        LoadItem(1112, FMA_FAH, "Capital Project Number", "CAPITAL_PROJECT_NUMBER", , DataTypes.flexDTString, "0000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1279, FMA_FAH, "Fixed Assets Ledger", "FIXED_ASSETS_LEDGER", , DataTypes.flexDTString, "000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtFALedger)
        LoadItem(1280, FMA_FAH, "Fixed Assets Ledger Title", "FIXED_ASSETS_LEDGER_TITLE")
        LoadItem(1281, FMA_FAH, "Assets Type", "ASSETS_TYPE", , DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtAssetType)
        LoadItem(1282, FMA_FAH, "Assets Type Title Description", "ASSETS_TYPE_DESCRIPTION")
        LoadItem(1283, FMA_FAH, "Location Code", "LOCATION_CODE", , DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtLocation)
        LoadItem(1163, FMA_FAH, "Location Description", "LOCATION_DESCRIPTION")
        LoadItem(FMA_1096, FMA_FAH, "Cost Centre", "COST_CENTRE", , DataTypes.flexDTString, "00000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1097, FMA_FAH, "Cost Centre Title", "COST_CENTRE_TITLE")
        LoadItem(1103, FMA_FAH, "Fixed Asset Number", "FIXED_ASSET_NUMBER")
        LoadItem(1158, FMA_FAH, "Fixed Asset Description", "FIXED_ASSET_DESCRIPTION")
        LoadItem(1060, FMA_FAH, "Fixed Asset Status", "FIXED_ASSET_STATUS", , DataTypes.flexDTString, , , , , , clsWSOCombos.DropDownTypes.ddtStatus, True)
        LoadItem(1114, FMA_FAH, "Date Acquired", "DATE_ACQUIRED", , DataTypes.flexDTDate, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1118, FMA_FAH, "Channel a: Method", "DEPN_METHOD_A", , DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, , , , clsWSOCombos.DropDownTypes.ddtDepnMeth)
        LoadItem(1278, FMA_FAH, "Channel a: Method Description", "DEPN_METHOD_DESC_A", , DataTypes.flexDTString, , , , , , clsWSOCombos.DropDownTypes.ddtDepnMeth, True)
        LoadItem(1125, FMA_FAH, "Channel a: Life", "ASSET_LIFE_A", , DataTypes.flexDTDecimal, , C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, , 7)
        LoadItem(1119, FMA_FAH, "Channel a: Percentage", "DEPN_PERCENTAGE_A", , DataTypes.flexDTCurrency, DefaultCurrencyFormat, C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, , 7)
        LoadItem(1123, FMA_FAH, "Channel a: Start Date", "DEPN_START_DATE_A", , DataTypes.flexDTDate, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1124, FMA_FAH, "Channel A: End Date", "DEPN_END_DATE_A", , DataTypes.flexDTDate, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        ' The cost and accumulated-depreciation account columns appear only in the history set and
        ' use the same 0.000000 format as the master supplier account.
        LoadItem(1321, FMA_FAH, "Channel a: Asset Cost Account", "ASSET_COST_ACCOUNT", , DataTypes.flexDTString, "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1322, FMA_FAH, "Channel a: Cum.Depn Account", "BALANCE_SHEET_DEP_ACCOUNT", , DataTypes.flexDTString, "0.000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        ' Book and voucher columns describe each history posting, with dates centred and the
        ' voucher number padded to six digits.
        LoadItem(1106, FMA_FAH, "Book Date", "BOOK_DATE", , DataTypes.flexDTDate, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1015, FMA_FAH, "Voucher Group", "VOUCHER_GROUP", , DataTypes.flexDTString, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1017, FMA_FAH, "Voucher Number", "VOUCHER_NUMBER", , DataTypes.flexDTString, "000000", C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1018, FMA_FAH, "Voucher Date", "VOUCHER_DATE", , DataTypes.flexDTDate, , C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        LoadItem(1020, FMA_FAH, "Text", "TEXT")
        ' Cost and depreciation amounts are currency columns aligned right, and they pass no
        ' explicit format, unlike the percentage column.
        LoadItem(1284, FMA_FAH, "Cost Amount", "COST_AMOUNT", , DataTypes.flexDTCurrency, , C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)
        LoadItem(1285, FMA_FAH, "Depreciation", "DEPRECIATION_A", , DataTypes.flexDTCurrency, , C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)

    End Sub

#End Region

End Class
