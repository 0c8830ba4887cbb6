Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid


Partial Public Class frmSalesInvNewInvoice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Suspends repainting while columns are built and re-enables it as the last step. fgData's
    ''' VAT_RATE column and the currency combo must already be set up, because their values are read
    ''' here.
    ''' </summary>
    Private Sub InitialisePostingsGrid()
        With Me.fgPosting
            .Redraw = False
            .Cols.Count = 17
            ' With Fixed set to 2 as well, the grid ends up with only the two header rows and no
            ' data rows.
            .Rows.Count = 2

            .Rows.Fixed = 2
            .Cols(15).Visible = False ' net value
            .Cols(16).Visible = False ' gross value

            .Cols(0).Name = "SELECTED"
            .Cols(1).Name = "LINE_NO"
            .Cols(2).Name = "NARRATIVE"
            .Cols(3).Name = "AMOUNT"
            .Cols(4).Name = "VAT_CODE"
            .Cols(5).Name = "VAT_RATE"
            .Cols(6).Name = "AMOUNT_VAT"
            .Cols(7).Name = "CONTRA_ACCOUNT"
            .Cols(8).Name = "USE_RECURRING_VOUCHER"
            .Cols(9).Name = "PROJECT"
            .Cols(10).Name = "COST_CENTRE"
            .Cols(11).Name = "A_CODE"
            .Cols(12).Name = "ASSET_LEDGER"
            .Cols(13).Name = "F_CODE"
            .Cols(14).Name = "BOOK_TEXT"
            'hidden but here for storing values
            .Cols(15).Name = "HOME_AMOUNT_NET"
            .Cols(16).Name = "HOME_AMOUNT_GROSS"

            ' Both header rows must allow merging, or the ranges added to MergedRanges below would
            ' not display as single cells.
            .Rows(0).AllowMerging = True
            .Rows(1).AllowMerging = True

            Dim sColName As String = "SELECTED"
            .Cols(sColName).DataType = GetType(Boolean)
            .Cols(sColName).TextAlign = TextAlignEnum.CenterCenter
            ' SELECTED's merged header spans rows 0 to Rows.Fixed - 1, i.e. 0 to 1, and is given
            ' no caption, so the header above the checkboxes stays blank.
            Dim oSelectedColMergedCells As C1.Win.C1FlexGrid.CellRange = .GetCellRange(0, .Cols(sColName).Index, .Rows.Fixed - 1, .Cols(sColName).Index)
            .MergedRanges.Add(oSelectedColMergedCells)

            sColName = "LINE_NO"
            .Cols(sColName).DataType = GetType(Integer)
            ' LINE_NO is typed but hidden and gets no header range.
            .Cols(sColName).Visible = False

            sColName = "NARRATIVE"
            .Cols(sColName).DataType = GetType(String)
            .Cols(sColName).TextAlign = TextAlignEnum.LeftCenter
            Dim oNarrativeColMergedCells As C1.Win.C1FlexGrid.CellRange = .GetCellRange(0, .Cols(sColName).Index, .Rows.Fixed - 1, .Cols(sColName).Index)
            .MergedRanges.Add(oNarrativeColMergedCells)
            oNarrativeColMergedCells.Data = modLanguage.LGS("litInvNarraNarrative", "Narrative")

            sColName = "AMOUNT"
            .Cols(sColName).DataType = GetType(Decimal)
            .Cols(sColName).TextAlign = TextAlignEnum.RightCenter
            .Cols(sColName).Format = CurrencyFormat
            Dim oAmountColMergedCells As C1.Win.C1FlexGrid.CellRange = .GetCellRange(0, .Cols(sColName).Index, .Rows.Fixed - 1, .Cols(sColName).Index)
            .MergedRanges.Add(oAmountColMergedCells)
            ' The amount header shows the currency value selected when this runs. It is read once
            ' here, so a later currency change does not update it.
            oAmountColMergedCells.Data = Me.tjcboCurrency.SelectedValue

            sColName = "VAT_CODE"
            .Cols(sColName).DataType = GetType(String)
            .Cols(sColName).TextAlign = TextAlignEnum.LeftCenter
            ' The two-argument GetCellRange covers only the lower header row (row 1). This leaves
            ' row 0 free for the shared VAT caption added below.
            Dim oVATCodeColMergedCells As C1.Win.C1FlexGrid.CellRange = .GetCellRange(.Rows.Fixed - 1, .Cols(sColName).Index)
            .MergedRanges.Add(oVATCodeColMergedCells)
            oVATCodeColMergedCells.Data = modLanguage.LGS("litCode", "Code")

            sColName = "VAT_RATE"
            .Cols(sColName).DataType = GetType(Decimal)
            .Cols(sColName).TextAlign = TextAlignEnum.RightCenter
            ' Copies the number format from fgData's VAT_RATE column so rates look the same in
            ' both grids. This fails if fgData has no column with that name.
            .Cols(sColName).Format = Me.fgData.Cols("VAT_RATE").Format
            Dim oVATRateColMergedCells As C1.Win.C1FlexGrid.CellRange = .GetCellRange(.Rows.Fixed - 1, .Cols(sColName).Index)
            .MergedRanges.Add(oVATRateColMergedCells)
            oVATRateColMergedCells.Data = "%"

            sColName = "AMOUNT_VAT"
            .Cols(sColName).DataType = GetType(Decimal)
            .Cols(sColName).TextAlign = TextAlignEnum.RightCenter
            .Cols(sColName).Format = CurrencyFormat
            Dim oAmountVatColMergedCells As C1.Win.C1FlexGrid.CellRange = .GetCellRange(.Rows.Fixed - 1, .Cols(sColName).Index)
            .MergedRanges.Add(oAmountVatColMergedCells)
            oAmountVatColMergedCells.Data = Me.tjcboCurrency.SelectedValue

            ' Spans row 0 from VAT_CODE to AMOUNT_VAT (columns 4 to 6). The result is one "VAT"
            ' caption above the Code, % and currency sub-headers.
            Dim oVATColMergedCells As C1.Win.C1FlexGrid.CellRange = .GetCellRange(0, .Cols("VAT_CODE").Index, 0, .Cols("AMOUNT_VAT").Index)
            .MergedRanges.Add(oVATColMergedCells)
            oVATColMergedCells.Data = modLanguage.LGS("litVAT", "VAT")

            sColName = "CONTRA_ACCOUNT"
            .Cols(sColName).DataType = GetType(String)
            .Cols(sColName).TextAlign = TextAlignEnum.LeftCenter
            Dim oContraAccountColMergedCells As C1.Win.C1FlexGrid.CellRange = .GetCellRange(0, .Cols(sColName).Index, .Rows.Fixed - 1, .Cols(sColName).Index)
            .MergedRanges.Add(oContraAccountColMergedCells)
            ' The default text "Contra Acount" is passed exactly as written.
            oContraAccountColMergedCells.Data = modLanguage.LGS("litInvContraAccount", "Contra Acount")

            sColName = "USE_RECURRING_VOUCHER"
            .Cols(sColName).DataType = GetType(Boolean)
            .Cols(sColName).TextAlign = TextAlignEnum.CenterCenter
            Dim oUseRecurringColMergedCells As C1.Win.C1FlexGrid.CellRange = .GetCellRange(0, .Cols(sColName).Index, .Rows.Fixed - 1, .Cols(sColName).Index)
            .MergedRanges.Add(oUseRecurringColMergedCells)
            ' The USE_RECURRING_VOUCHER column is captioned with the deferred revenue text.
            oUseRecurringColMergedCells.Data = modLanguage.LGS("litInvDeferredRevenue", "Deferred Revenue")

            sColName = "PROJECT"
            .Cols(sColName).DataType = GetType(String)
            .Cols(sColName).TextAlign = TextAlignEnum.LeftCenter
            Dim oProjectColMergedCells As C1.Win.C1FlexGrid.CellRange = .GetCellRange(0, .Cols(sColName).Index, .Rows.Fixed - 1, .Cols(sColName).Index)
            .MergedRanges.Add(oProjectColMergedCells)
            oProjectColMergedCells.Data = modLanguage.LGS("litProject", "Project")

            sColName = "COST_CENTRE"
            .Cols(sColName).DataType = GetType(String)
            .Cols(sColName).TextAlign = TextAlignEnum.LeftCenter
            Dim oCostCenterColMergedCells As C1.Win.C1FlexGrid.CellRange = .GetCellRange(0, .Cols(sColName).Index, .Rows.Fixed - 1, .Cols(sColName).Index)
            .MergedRanges.Add(oCostCenterColMergedCells)
            oCostCenterColMergedCells.Data = modLanguage.LGS("litCostCentre", "Cost Centre")

            sColName = "A_CODE"
            .Cols(sColName).DataType = GetType(String)
            .Cols(sColName).TextAlign = TextAlignEnum.LeftCenter
            Dim oACodeColMergedCells As C1.Win.C1FlexGrid.CellRange = .GetCellRange(0, .Cols(sColName).Index, .Rows.Fixed - 1, .Cols(sColName).Index)
            .MergedRanges.Add(oACodeColMergedCells)
            oACodeColMergedCells.Data = modLanguage.LGS("litACode", "A-Code")

            sColName = "ASSET_LEDGER"
            .Cols(sColName).DataType = GetType(String)
            .Cols(sColName).TextAlign = TextAlignEnum.LeftCenter
            Dim oLedgerColMergedCells As C1.Win.C1FlexGrid.CellRange = .GetCellRange(0, .Cols(sColName).Index, .Rows.Fixed - 1, .Cols(sColName).Index)
            .MergedRanges.Add(oLedgerColMergedCells)
            oLedgerColMergedCells.Data = modLanguage.LGS("litLedger", "Ledger")

            sColName = "F_CODE"
            .Cols(sColName).DataType = GetType(String)
            .Cols(sColName).TextAlign = TextAlignEnum.LeftCenter
            Dim oFCodeColMergedCells As C1.Win.C1FlexGrid.CellRange = .GetCellRange(0, .Cols(sColName).Index, .Rows.Fixed - 1, .Cols(sColName).Index)
            .MergedRanges.Add(oFCodeColMergedCells)
            ' F_CODE is captioned with the asset text, while the ASSET_LEDGER column above it is
            ' captioned "Ledger".
            oFCodeColMergedCells.Data = modLanguage.LGS("litAsset", "Asset")

            sColName = "BOOK_TEXT"
            .Cols(sColName).DataType = GetType(String)
            .Cols(sColName).TextAlign = TextAlignEnum.LeftCenter
            Dim oBookTextColMergedCells As C1.Win.C1FlexGrid.CellRange = .GetCellRange(0, .Cols(sColName).Index, .Rows.Fixed - 1, .Cols(sColName).Index)
            .MergedRanges.Add(oBookTextColMergedCells)
            oBookTextColMergedCells.Data = modLanguage.LGS("litBookText", "Book Text")

            ' Runs after every column is named and typed, and before any width is set.
            SetPostingsGridtoDetails()

            ' First auto-sizes every column from 0 to 16. The calls below then override selected
            ' columns with their own limits or fixed widths.
            modFMASalesInvoicing.FGAutoSizeEx(Me.fgPosting, 0, .Cols.Count - 1)

            'Make the Narrative Width a bit smaller so the last few columns are fully visible without horizontal scrolling
            modFMASalesInvoicing.FGAutoSizeEx(Me.fgPosting, .Cols("AMOUNT").Index, -1, False, , 90)
            modFMASalesInvoicing.FGAutoSizeEx(Me.fgPosting, .Cols("VAT_CODE").Index, -1, False, , 90)
            modFMASalesInvoicing.FGAutoSizeEx(Me.fgPosting, .Cols("VAT_RATE").Index, -1, False, , 45)
            modFMASalesInvoicing.FGAutoSizeEx(Me.fgPosting, .Cols("AMOUNT_VAT").Index, -1, False, , 80)
            ' Fixed widths replace the auto-sized result for these columns.
            .Cols("CONTRA_ACCOUNT").Width = 100
            .Cols("PROJECT").Width = 75
            .Cols("COST_CENTRE").Width = 75
            .Cols("F_CODE").Width = 105
            .Cols("A_CODE").Width = 105
            .Cols("BOOK_TEXT").Width = 105

            ' The two hidden home-currency columns are sized as well.
            modFMASalesInvoicing.FGAutoSizeEx(Me.fgPosting, .Cols("HOME_AMOUNT_NET").Index, .Cols("HOME_AMOUNT_GROSS").Index, True, , 105)

            ' Stretches or shrinks Narrative by the gap between the visible grid width and the
            ' right edge of BOOK_TEXT, which is the last visible column because 15 and 16 are
            ' hidden. For example, a width of 900 with BOOK_TEXT at left 700 and width 105 leaves
            ' 95 spare, so Narrative grows by 95. A negative gap makes it narrower.
            .Cols("NARRATIVE").Width += (.ScrollableRectangle.Width) - (Me.fgPosting.Cols("BOOK_TEXT").Left + Me.fgPosting.Cols("BOOK_TEXT").Width)
            ' Sets a floor of 160 for Narrative. When the other columns already fill the grid,
            ' horizontal scrolling appears rather than Narrative shrinking further.
            If .Cols("NARRATIVE").Width < 160 Then .Cols("NARRATIVE").Width = 160
            .Redraw = True
        End With
    End Sub

End Class
