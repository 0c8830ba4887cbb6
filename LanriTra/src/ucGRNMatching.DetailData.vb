Partial Class ucGRNMatching
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Keeps each delivery's lines in mdsData under a table named "Detail" plus the GRN number. It
    ''' then binds fgGRNDetail to that table and lays out its columns. It adds a totals row, then
    ''' decides per line whether it is shown, pre-filled or greyed out.
    ''' </summary>
    Private Sub RefreshDetailData(GRNNumber As String, Optional ByVal ShowAll As Boolean = False)

        ' Index of the first visible data row, set inside the filter loop. It stays -1 if no line
        ' ends up visible, and that value is then given to .Row.
        Dim llngStartLine As Integer = -1   ' Used for calculating the correct start line for detail

        ' Painting is switched off while the grid is rebound, columns moved and headers merged, so
        ' these steps do not each repaint the grid.
        fgGRNDetail.Redraw = False

        'Reset all the parameters for the select command
        With mGRNDetailDataAdapter.SelectCommand
            ' Company and account are set on every call, but the GRN number only when a table is
            ' first filled.
            .Parameters("Company").Value = FMACompany
            .Parameters("Account").Value = mstrSupplierAccount
        End With


        ' Each GRN is queried once. For example, GRN "1234" is filled into table "Detail1234", and
        ' later calls for "1234" reuse those cached rows instead of querying again.
        If Not mdsData.Tables.Contains("Detail" & GRNNumber) Then
            mdsData.Tables.Add("Detail" & GRNNumber)
            mGRNDetailDataAdapter.SelectCommand.Parameters("GRNNumber").Value = GRNNumber
            mGRNDetailDataAdapter.Fill(mdsData.Tables("Detail" & GRNNumber))
        End If

        'grid need to be cleared before setting up the header
        fgGRNDetail.DataSource = Nothing

        ' Cuts the grid back to just its fixed header rows before the new binding is applied.
        fgGRNDetail.Rows.Count = fgGRNs.Rows.Fixed

        ' Binding builds the columns from the table's fields, so the layout below must be
        ' reapplied on every call. It finds each column by field name, so it relies on every named
        ' field being in the result set.
        fgGRNDetail.SetDataBinding(mdsData, "Detail" & GRNNumber)

        With fgGRNDetail
            ' Header row 0 may merge, so side-by-side header cells with the same text join into
            ' one caption spanning several columns.
            .Rows(0).AllowMerging = True
            Dim lngCol As Integer = 0
            Dim lrngHeader As C1.Win.C1FlexGrid.CellRange

            ' Each block moves a named column to position lngCol and then advances lngCol. The
            ' visible columns therefore end up in the order of these blocks.
            .Cols("PRODUCT_CODE").Move(lngCol)
            .Cols(lngCol).AllowMerging = True
            .Cols(lngCol).Visible = True
            ' The range runs from row 0 to Rows.Fixed - 1, so the caption is written into every
            ' fixed row of the column. With merging, these cells show as one tall header.
            lrngHeader = .GetCellRange(0, lngCol, .Rows.Fixed - 1, lngCol)
            lrngHeader.Data = LGS("litProductCode", "Product Code")
            lrngHeader.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

            lngCol += 1

            .Cols("DESCRIPTION").Move(lngCol)
            .Cols(lngCol).AllowMerging = True
            .Cols(lngCol).Visible = True
            .Cols(lngCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            lrngHeader = .GetCellRange(0, lngCol, .Rows.Fixed - 1, lngCol)
            lrngHeader.Data = LGS("litDescription", "Description")
            lrngHeader.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

            lngCol += 1

            .Cols("COST_CENTRE").Move(lngCol)
            .Cols(lngCol).AllowMerging = True
            .Cols(lngCol).Visible = True
            .Cols(lngCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            lrngHeader = .GetCellRange(0, lngCol, .Rows.Fixed - 1, lngCol)
            lrngHeader.Data = LGS("litCostCentre", "Cost Centre")
            lrngHeader.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

            lngCol += 1

            .Cols("WARNING").Move(lngCol)
            .Cols(lngCol).AllowMerging = True
            .Cols(lngCol).Visible = True
            .Cols(lngCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            lrngHeader = .GetCellRange(0, lngCol, .Rows.Fixed - 1, lngCol)
            lrngHeader.Data = LGS("litWarning", "Warning")
            lrngHeader.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

            lngCol += 1

            .Cols("QUANTITY").Move(lngCol)
            .Cols(lngCol).AllowMerging = True
            .Cols(lngCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            ' Whole numbers with thousands separators, so 1234 shows as 1,234.
            .Cols(lngCol).Format = "#,##0"
            lrngHeader = .GetCellRange(0, lngCol, .Rows.Fixed - 1, lngCol)
            lrngHeader.Data = LGS("litQuantity", "Quantity")
            lrngHeader.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

            lngCol += 1

            .Cols("U_O_M_OURS").Move(lngCol)
            .Cols(lngCol).AllowMerging = True
            .Cols(lngCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            lrngHeader = .GetCellRange(0, lngCol, .Rows.Fixed - 1, lngCol)
            lrngHeader.Data = LGS("litOurs", "Ours")
            lrngHeader.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter


            lngCol += 1

            .Cols("U_O_M_SUPPLIER").Move(lngCol)
            .Cols(lngCol).AllowMerging = True
            .Cols(lngCol).Format = mstrDefaultNumberFormat
            .Cols(lngCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            lrngHeader = .GetCellRange(0, lngCol, .Rows.Fixed - 1, lngCol)
            lrngHeader.Data = LGS("litSuppliers", "Suppliers")
            lrngHeader.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter


            ' Only row 0 of the two unit-of-measure columns is overwritten with the group caption,
            ' leaving "Ours" and "Suppliers" in the fixed row below it. With a single fixed row,
            ' the per-column captions would be replaced by this one.
            lrngHeader = .GetCellRange(0, .Cols("U_O_M_OURS").Index, 0, .Cols("U_O_M_SUPPLIER").Index)
            lrngHeader.Data = LGS("litUnitOfMeasure", "Unit of Measure")
            lrngHeader.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            lngCol += 1

            .Cols("UNIT_PRICE_OURS").Move(lngCol)
            .Cols(lngCol).AllowMerging = True
            .Cols(lngCol).Format = mstrDefaultNumberFormat
            .Cols(lngCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            lrngHeader = .GetCellRange(0, lngCol, .Rows.Fixed - 1, lngCol)
            lrngHeader.Data = LGS("litOurUnitPrice", "Our Unit Price")
            lrngHeader.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter


            lngCol += 1

            .Cols("LINE_COST").Move(lngCol)
            .Cols(lngCol).AllowMerging = True
            .Cols(lngCol).Format = mstrDefaultNumberFormat
            .Cols(lngCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            lrngHeader = .GetCellRange(0, lngCol, .Rows.Fixed - 1, lngCol)
            lrngHeader.Data = LGS("litTotal", "Total")
            lrngHeader.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

            lngCol += 1

            .Cols("MATCH_TEXT").Move(lngCol)
            .Cols(lngCol).AllowMerging = True
            .Cols(lngCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            lrngHeader = .GetCellRange(0, lngCol, .Rows.Fixed - 1, lngCol)
            lrngHeader.Data = LGS("litStatus", "Status")
            lrngHeader.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

            lngCol += 1

            .Cols("INVOICE_VOUCHER").Move(lngCol)
            .Cols(lngCol).AllowMerging = True
            .Cols(lngCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            lrngHeader = .GetCellRange(0, lngCol, .Rows.Fixed - 1, lngCol)
            lrngHeader.Data = LGS("litInvoiceLower", "Invoice")
            lrngHeader.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

            lngCol += 1

            ' Typing the column as Boolean makes the grid show the provisional match flag as a
            ' check box.
            .Cols("PROV_MATCH").DataType = GetType(System.Boolean)
            .Cols("PROV_MATCH").Move(lngCol)
            .Cols(lngCol).AllowMerging = True
            .Cols(lngCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            lrngHeader = .GetCellRange(0, lngCol, .Rows.Fixed - 1, lngCol)
            lrngHeader.Data = LGS("litMatch", "Match")

            lngCol += 1

            .Cols("QUANTITY_TO_MATCH").Move(lngCol)
            .Cols(lngCol).AllowMerging = True
            .Cols(lngCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .Cols(lngCol).Format = "#,##0"

            lrngHeader = .GetCellRange(0, lngCol, .Rows.Fixed - 1, lngCol)
            lrngHeader.Data = LGS("litQuantity", "Current Qty")
            lrngHeader.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

            lngCol += 1

            .Cols("VALUE_TO_MATCH").Move(lngCol)
            .Cols(lngCol).AllowMerging = True
            .Cols(lngCol).Format = mstrDefaultNumberFormat
            .Cols(lngCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            lrngHeader = .GetCellRange(0, lngCol, .Rows.Fixed - 1, lngCol)
            lrngHeader.Data = LGS("litValue", "Current Value")
            lrngHeader.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

            lngCol += 1

            .Cols("VARIANCE").Move(lngCol)
            .Cols(lngCol).AllowMerging = True
            .Cols(lngCol).Format = mstrDefaultNumberFormat
            .Cols(lngCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            lrngHeader = .GetCellRange(0, lngCol, .Rows.Fixed - 1, lngCol)
            lrngHeader.Data = LGS("litVariance", "Variance")
            lrngHeader.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

            'Set the header over the match columns to matched
            lrngHeader = .GetCellRange(0, .Cols("PROV_MATCH").Index, 0, .Cols("VARIANCE").Index)
            ' Same grouping as the unit-of-measure header: row 0 over the PROV_MATCH to VARIANCE
            ' columns shows one "Matched" caption above the five match columns.
            lrngHeader.StyleDisplay.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            lrngHeader.Data = LGS("litMatchedHeader", "Matched")

            lngCol += 1
            ' From here on the columns are internal keys, accounts and flags. They are only
            ' hidden, not moved, so they stay in the bound table for the code below to read and
            ' write.
            .Cols("COMPANY").Visible = False

            lngCol += 1
            .Cols("GRNNumber").Visible = False

            lngCol += 1
            .Cols("GRN_LINE_KEY").Visible = False

            lngCol += 1
            .Cols("GENERATION_COUNT").Visible = False

            lngCol += 1
            .Cols("MATCH_FLAG").Visible = False


            lngCol += 1
            .Cols("VOUCHER").Visible = False

            lngCol += 1
            .Cols("VARIANCE_ACCOUNT_H").Visible = False

            lngCol += 1
            .Cols("ACCRUAL_ACCOUNT_H").Visible = False

            lngCol += 1
            .Cols("VARIANCE_ACCOUNT_D").Visible = False

            lngCol += 1
            .Cols("ACCRUAL_ACCOUNT_D").Visible = False

            lngCol += 1
            .Cols("ANALYSIS_TYPE").Visible = False

            lngCol += 1
            .Cols("ANALYSIS_CODES").Visible = False

            lngCol += 1
            .Cols("BUYER").Visible = False

            lngCol += 1
            .Cols("CHANGED").Visible = False


            ' Subtotal rows go above the data they total, so the grand total sits directly under
            ' the headers.
            .SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.AboveData

            ' Builds the totals row before the loop, so the frozen row and first data row indexes
            ' below take it into account.
            CalculateDetailSubTotals()

            ' One frozen row keeps the totals row in view while scrolling. The row at Rows.Fixed +
            ' Rows.Frozen - 1 gets the "Total" caption; for example, two fixed rows and one frozen
            ' row label row 2 and start the data at row 3.
            .Rows.Frozen = 1
            lrngHeader = .GetCellRange(.Rows.Fixed + .Rows.Frozen - 1, 0, .Rows.Fixed + .Rows.Frozen - 1, 0)
            lrngHeader.StyleDisplay.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            lrngHeader.Data = LGS("litTotal", "Total")
            .Redraw = True
        End With

        'Set up the flag for whether a line is a match
        With fgGRNDetail
            .Redraw = False
            ' The loop starts after the fixed and frozen rows, so headers and the totals row are
            ' never filtered or changed.
            For i As Integer = .Rows.Fixed + .Rows.Frozen To .Rows.Count - 1
                ' If the selected check box then only show the lines that are likely to match
                If txtPONumberSearch.Text.Length > 0 Then
                    ' Any PO search text overrides the Selected filter, and every line is shown.
                    .Rows(i).Visible = True
                ElseIf chSelected.Checked Then
                    ' With Selected ticked, approval mode keeps a line it already shows. Once
                    ' mstrGRNKeyMatched holds more than one character, only provisionally matched
                    ' lines stay visible. Lines already hidden in approval mode, and all lines in
                    ' any mode other than New or Registration, are hidden. In New or Registration
                    ' a hidden line keeps its current visibility.
                    If .Rows(i).Visible And mmmMode = MatchingMode.mmApproval Then
                        ' take off the matched lines
                        If mstrGRNKeyMatched.Length > 1 Then
                            .Rows(i).Visible = CBool(.Rows(i)("PROV_MATCH"))
                        Else
                            .Rows(i).Visible = True
                        End If
                    ElseIf Not (mmmMode = MatchingMode.mmNew Or mmmMode = MatchingMode.mmRegistration) Then
                        .Rows(i).Visible = False
                    End If
                Else
                    .Rows(i).Visible = True
                End If
                ' Pre-filling and greying out apply only to lines left visible.
                If .Rows(i).Visible Then
                    If llngStartLine = -1 Then
                        llngStartLine = i
                    End If
                    ' In approval mode, a provisionally matched line whose value to match is zero
                    ' or empty gets the full received quantity. Its value then comes from
                    ' CalculateLineToMatchValue with line cost, quantity to match and received
                    ' quantity; for example, 10 units costing 250 in total pass (250, 10, 10).
                    ' Values that are already non-zero are kept, so repeated refreshes do not
                    ' overwrite them.
                    If CBool(.Rows(i)("PROV_MATCH") And mmmMode = MatchingMode.mmApproval) AndAlso CNullDec(.Rows(i)("VALUE_TO_MATCH")) = 0 Then
                        .Rows(i)("QUANTITY_TO_MATCH") = .Rows(i)("QUANTITY")
                        .Rows(i)("VALUE_TO_MATCH") = CalculateLineToMatchValue(
                                                CDec(.Rows(i)("LINE_COST")),
                                                CDec(.Rows(i)("QUANTITY_TO_MATCH")),
                                                CDec(.Rows(i)("QUANTITY")))

                    End If
                    ' Lines flagged "M" have their match quantity, value and variance blanked and
                    ' are shaded light grey.
                    If .Rows(i)("MATCH_FLAG").Equals("M") Then
                        .Rows(i)("VALUE_TO_MATCH") = ""
                        .Rows(i)("QUANTITY_TO_MATCH") = ""
                        .Rows(i)("VARIANCE") = ""
                        .Rows(i).StyleNew.BackColor = Color.LightGray
                    End If
                End If
                ' This runs for hidden lines too. Every provisionally matched line is marked
                ' CHANGED = 1 and sets mblnLinesMatched, whatever the filter shows.
                If CBool(.Rows(i)("PROV_MATCH")) Then
                    .Rows(i)("CHANGED") = 1
                    mblnLinesMatched = True
                End If

            Next
            ' Totals are recalculated after the loop so the totals row includes the values just
            ' pre-filled or blanked.
            Call CalculateDetailSubTotals()

            ' Puts the cursor on the first visible data line, or -1 when the filter left none.
            .Row = llngStartLine
            ' Column widths are fitted only after data, captions and pre-filled values are all in
            ' place.
            .AutoSizeCols()

            .Redraw = True
        End With


    End Sub

End Class
