Imports C1.Win.C1FlexGrid

Partial Public Class frmSalesInvNewInvoice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the posting grid from scratch: 15 named columns, a two-row fixed heading with
    ''' merged cells and translated captions, then column widths.
    ''' </summary>
    Private Sub InitialisePostingGridRV()

        Dim grRange As CellRange

        mblnAutoChangingRVGridCell = True

        With Me.fgPostingRV
            ' Painting stays off until every column, merge and width below is set, so the grid
            ' repaints once at the end and not after each change.
            .Redraw = False

            ' Setting Rows.Count equal to Rows.Fixed leaves only the two heading rows (0 and 1)
            ' and no data rows.
            .Cols.Count = 15
            .Rows.Count = 2
            .Rows.Fixed = 2

            ' Every later step finds columns by these names, so the names must match the strings
            ' used in the Cols(...) lookups below.
            .Cols(0).Name = "SELECTED"
            .Cols(1).Name = "POSTING_GRID_LINE_NO"
            .Cols(2).Name = "RV_GROUP_NO"
            .Cols(3).Name = "RV_GROUP_LINE_NO"
            .Cols(4).Name = "DEBIT_NORMAL_AMOUNT"
            .Cols(5).Name = "DEBIT_FINAL_AMOUNT"
            .Cols(6).Name = "CREDIT_NORMAL_AMOUNT"
            .Cols(7).Name = "CREDIT_FINAL_AMOUNT"
            .Cols(8).Name = "CONTRA_ACCOUNT"
            .Cols(9).Name = "PROJECT"
            .Cols(10).Name = "COST_CENTRE"
            .Cols(11).Name = "A_CODE"
            .Cols(12).Name = "BOOK_TEXT"
            .Cols(13).Name = "HOME_AMOUNT_NORMAL"
            .Cols(14).Name = "HOME_AMOUNT_FINAL"


            ' The home-currency columns are hidden but still get a width of 100 near the end of
            ' the method.
            .Cols(13).Visible = False
            .Cols(14).Visible = False

            ' Select column.
            With .Cols("SELECTED")
                .DataType = GetType(Boolean)
                .TextAlign = TextAlignEnum.CenterCenter
            End With
            ' Merges heading rows 0 through Fixed-1 (0 to 1) in the select column, so its heading
            ' spans both rows.
            grRange = .GetCellRange(0, .Cols("SELECTED").Index, .Rows.Fixed - 1, .Cols("SELECTED").Index)
            .MergedRanges.Add(grRange)

            ' Posting Grid Line No column.
            With .Cols("POSTING_GRID_LINE_NO")
                .DataType = GetType(System.Int32)
                .Visible = False
            End With

            ' RV Group No column.
            With .Cols("RV_GROUP_NO")
                .DataType = GetType(System.Int32)
                .Visible = False
            End With

            ' RV Group Line No column.
            With .Cols("RV_GROUP_LINE_NO")
                .DataType = GetType(System.Int32)
                .Visible = False
            End With

            ' Debit normal amount column.
            With .Cols("DEBIT_NORMAL_AMOUNT")
                .DataType = GetType(System.Decimal)
                .TextAlign = TextAlignEnum.RightCenter
                .Format = CurrencyFormat
            End With
            ' Row Fixed-1 (row 1) is the lower heading row. Under the Debit caption it holds
            ' "Normal", and "Final" goes in the next column.
            .Rows(.Rows.Fixed - 1).Item(.Cols("DEBIT_NORMAL_AMOUNT").Index) = LGS("litInvNormal", "Normal", TextSuffixes.tsNone, "", "", False, False, Nothing)

            ' Debit final amount column.
            With .Cols("DEBIT_FINAL_AMOUNT")
                .DataType = GetType(System.Decimal)
                .TextAlign = TextAlignEnum.RightCenter
                .Format = CurrencyFormat
            End With
            .Rows(.Rows.Fixed - 1).Item(.Cols("DEBIT_FINAL_AMOUNT").Index) = LGS("litInvFinal", "Final", TextSuffixes.tsNone, "", "", False, False, Nothing)

            ' Credit normal amount column.
            With .Cols("CREDIT_NORMAL_AMOUNT")
                .DataType = GetType(System.Decimal)
                .TextAlign = TextAlignEnum.RightCenter
                .Format = CurrencyFormat
            End With
            .Rows(.Rows.Fixed - 1).Item(.Cols("CREDIT_NORMAL_AMOUNT").Index) = LGS("litInvNormal", "Normal", TextSuffixes.tsNone, "", "", False, False, Nothing)

            ' Credit final amount column.
            With .Cols("CREDIT_FINAL_AMOUNT")
                .DataType = GetType(System.Decimal)
                .TextAlign = TextAlignEnum.RightCenter
                .Format = CurrencyFormat
            End With
            .Rows(.Rows.Fixed - 1).Item(.Cols("CREDIT_FINAL_AMOUNT").Index) = LGS("litInvFinal", "Final", TextSuffixes.tsNone, "", "", False, False, Nothing)

            ' Contra Account column.
            With .Cols("CONTRA_ACCOUNT")
                .DataType = GetType(System.String)
                .TextAlign = TextAlignEnum.LeftCenter
            End With
            ' Single-row columns get a heading merged across both rows. Assigning grRange.Data
            ' after the merge puts the caption on the whole merged block.
            grRange = .GetCellRange(0, .Cols("CONTRA_ACCOUNT").Index, .Rows.Fixed - 1, .Cols("CONTRA_ACCOUNT").Index)
            .MergedRanges.Add(grRange)
            grRange.Data = LGS("litInvContraAccount", "Contra Acount", TextSuffixes.tsNone, "", "", False, False, Nothing)

            ' Project column.
            With .Cols("PROJECT")
                .DataType = GetType(System.String)
                .TextAlign = TextAlignEnum.LeftCenter
            End With
            grRange = .GetCellRange(0, .Cols("PROJECT").Index, .Rows.Fixed - 1, .Cols("PROJECT").Index)
            .MergedRanges.Add(grRange)
            grRange.Data = LGS("litProject", "Project", TextSuffixes.tsNone, "", "", False, False, Nothing)

            ' Cost Center column.
            With .Cols("COST_CENTRE")
                .DataType = GetType(System.String)
                .TextAlign = TextAlignEnum.LeftCenter
            End With
            grRange = .GetCellRange(0, .Cols("COST_CENTRE").Index, .Rows.Fixed - 1, .Cols("COST_CENTRE").Index)
            .MergedRanges.Add(grRange)
            grRange.Data = LGS("litCostCentre", "Cost Centre", TextSuffixes.tsNone, "", "", False, False, Nothing)

            ' A_CODE column.
            With .Cols("A_CODE")
                .DataType = GetType(System.String)
                .TextAlign = TextAlignEnum.LeftCenter
            End With
            grRange = .GetCellRange(0, .Cols("A_CODE").Index, .Rows.Fixed - 1, .Cols("A_CODE").Index)
            .MergedRanges.Add(grRange)
            grRange.Data = LGS("litACode", "A-Code", TextSuffixes.tsNone, "", "", False, False, Nothing)

            ' Book Text column.
            With .Cols("BOOK_TEXT")
                .DataType = GetType(System.String)
                .TextAlign = TextAlignEnum.LeftCenter
            End With
            grRange = .GetCellRange(0, .Cols("BOOK_TEXT").Index, .Rows.Fixed - 1, .Cols("BOOK_TEXT").Index)
            .MergedRanges.Add(grRange)
            grRange.Data = LGS("litBookText", "Book Text", TextSuffixes.tsNone, "", "", False, False, Nothing)

            ' Debit merged cells for heading.
            grRange = .GetCellRange(0, .Cols("DEBIT_NORMAL_AMOUNT").Index, 0, .Cols("DEBIT_FINAL_AMOUNT").Index)
            .MergedRanges.Add(grRange)
            grRange.Data = LGS("litDebit", "Debit", TextSuffixes.tsNone, "", "", False, False, Nothing)
            ' The Debit and Credit captions share one named style taken from GetCellStyle, so they
            ' always look the same.
            grRange.Style = GetCellStyle("RVDebitCreditHeading", Me.fgPostingRV)

            ' Credit merged cells for heading.
            grRange = .GetCellRange(0, .Cols("CREDIT_NORMAL_AMOUNT").Index, 0, .Cols("CREDIT_FINAL_AMOUNT").Index)
            .MergedRanges.Add(grRange)
            grRange.Data = LGS("litCredit", "Credit", TextSuffixes.tsNone, "", "", False, False, Nothing)
            grRange.Style = GetCellStyle("RVDebitCreditHeading", Me.fgPostingRV)

            ' Reset column widths if grid postings is showing home amounts.
            Call SetPostingsRVGridtoPostings(False)

            ' Autosize all columns.
            Call FGAutoSizeEx(Me.fgPostingRV, 0, .Cols.Count - 1, False, 0, 0, 0)

            ' Autosize amount columns.
            Call FGAutoSizeEx(Me.fgPostingRV, .Cols("DEBIT_NORMAL_AMOUNT").Index, -1, False, 0, 90, 0)
            Call FGAutoSizeEx(Me.fgPostingRV, .Cols("DEBIT_FINAL_AMOUNT").Index, -1, False, 0, 90, 0)
            Call FGAutoSizeEx(Me.fgPostingRV, .Cols("CREDIT_NORMAL_AMOUNT").Index, -1, False, 0, 90, 0)
            Call FGAutoSizeEx(Me.fgPostingRV, .Cols("CREDIT_FINAL_AMOUNT").Index, -1, False, 0, 90, 0)

            ' Set width of account columns.
            .Cols(.Cols("CONTRA_ACCOUNT").Index).Width = 100
            .Cols(.Cols("PROJECT").Index).Width = 75
            .Cols(.Cols("COST_CENTRE").Index).Width = 75
            .Cols(.Cols("A_CODE").Index).Width = 105
            .Cols(.Cols("BOOK_TEXT").Index).Width = 105

            ' When the occurrences value converts to 0, the row count drops back to Fixed and the
            ' grid keeps only its heading rows.
            If CNullLng(Me.tjnumOccurrences.Value) = 0 Then .Rows.Count = .Rows.Fixed

            ' Set width of home amount columns.
            .Cols(13).Width = 100
            .Cols(14).Width = 100

            ' Painting comes back on only after every change above, including any row removal on
            ' zero occurrences.
            .Redraw = True
        End With
        ' Cleared only after Redraw is back on, so the flag covers the whole setup.
        mblnAutoChangingRVGridCell = False

    End Sub

End Class
