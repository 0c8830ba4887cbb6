Partial Public Class ucGRNMatching
    Inherits System.Windows.Forms.UserControl

#Region "Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' The order matters here: first deregister from gApp, then close the connection, and dispose
    ''' last, because the control must not be used after Dispose.
    ''' </summary>
    Private Sub ucGRNMatching_FinishClose() Handles Me.FinishClose
        'Framework wants to close the control.

        'Set cursor back to the normal arrow cursor
        Me.Cursor = Cursors.Default

        'Cleanup control
        ' removes this control from the default form's population
        gApp.EmbeddedForms_Remove(Me)

        'Close the connection
        If mCnn.State <> ConnectionState.Closed Then
            mCnn.Close()
        End If
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Only PROV_MATCH can be edited in this grid (see fgGRNs_BeforeEdit), so this runs when a
    ''' whole GRN is ticked or unticked. The change is copied onto its visible detail lines, and the
    ''' GRN row's matched, expected and variance values are rebuilt from those lines.
    ''' </summary>
    Private Sub fgGRNs_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgGRNs.AfterEdit
        Dim lngRow As Integer
        Dim decGRNValue As Decimal

        decGRNValue = 0

        ' The key list is updated first, before any values are recalculated.
        With Me.fgGRNs
            'Update GRN key that has been matched
            Call UpdateGRNsMatchString(.Rows(e.Row).Item("PROV_MATCH"), .Rows(e.Row).Item("GRN_KEY"))

            If .Rows(e.Row).Item("PROV_MATCH") Then
                mblnLinesMatched = True
            End If
        End With

        With Me.fgGRNDetail
            'Ensure all non-filtered rows are marked as provisionally matched.
            For lngRow = .Rows.Fixed + .Rows.Frozen To .Rows.Count - 1
                If .Rows(lngRow).Visible = True Then
                    'Replicate the top grid check in matched column
                    If Not .Rows(lngRow).Item("MATCH_FLAG").Equals("M") Then
                        If fgGRNs.Rows(e.Row).Item("PROV_MATCH") Then
                            .Rows(lngRow).Item("PROV_MATCH") = True
                            ' Ticking matches the full quantity. The ratio is then exactly 1, so
                            ' VALUE_TO_MATCH equals LINE_COST.
                            .Rows(lngRow).Item("QUANTITY_TO_MATCH") = .Rows(lngRow).Item("QUANTITY")
                            .Rows(lngRow).Item("VALUE_TO_MATCH") = CalculateLineToMatchValue(.Rows(lngRow).Item("LINE_COST"), .Rows(lngRow).Item("QUANTITY_TO_MATCH"), .Rows(lngRow).Item("QUANTITY"))

                            'Update the GRN matched value to display on the GRN grid.
                            decGRNValue = decGRNValue + .Rows(lngRow).Item("VALUE_TO_MATCH")
                        Else
                            .Rows(lngRow).Item("PROV_MATCH") = False
                            .Rows(lngRow).Item("QUANTITY_TO_MATCH") = 0
                            .Rows(lngRow).Item("VALUE_TO_MATCH") = 0
                            .Rows(lngRow).Item("VARIANCE") = 0
                        End If
                    End If
                End If
            Next
            'Calculate and display the new group values
            Call CalculateDetailSubTotals()
            .AutoSizeCols(.Cols("QUANTITY_TO_MATCH").Index, .Cols("VARIANCE").Index, 5)

            ' Expected value is set equal to the matched value and variance is reset. This is
            ' because whole-GRN matching always uses the pro-rata line values with no manual
            ' adjustment.
            fgGRNs.Rows(e.Row).Item("VALUE_PROV_MATCHED") = decGRNValue
            'Expected Product cost will default to GRN Value
            fgGRNs.Rows(e.Row).Item("VALUE_EXPECTED") = fgGRNs.Rows(e.Row).Item("VALUE_PROV_MATCHED")
            fgGRNs.Rows(e.Row).Item("VARIANCE") = 0
            fgGRNs.AutoSizeCols(fgGRNs.Cols("VALUE_EXPECTED").Index, fgGRNs.Cols("VARIANCE").Index, 5)
        End With

        ' Must run after the GRN row values are written, because it sums them across all ticked
        ' GRNs.
        CalculateSelectedGRNsValues()
    End Sub
    ''' <summary>
    ''' Pro-rates the order line total by the matched share of the quantity. For example, a cost of
    ''' 100 and quantity 3 with 2 matched gives 100 × (2 / 3) = 66.666…, while matching all 3 gives
    ''' exactly 100. A zero LineQuantity has no share to pro-rate, so the whole LineCost is returned.
    ''' </summary>
    Private Function CalculateLineToMatchValue(ByVal LineCost As Decimal, ByVal QuantityToMatch As Decimal, ByVal LineQuantity As Decimal) As Decimal
        'Base the value on the Orders Line total not the Orders unit price
        'otherwise you could encounter rounding differences causing problems
        'with the Sage poster when trying to match the entire quantity.
        If LineQuantity = 0 Then
            Return LineCost
        End If
        Return (LineCost * (QuantityToMatch / LineQuantity))
    End Function

    ''' <summary>
    ''' After sorting, the current row may hold a different GRN, so the detail grid is reloaded for
    ''' whichever GRN_NUMBER is now current.
    ''' </summary>
    Private Sub fgGRNs_AfterSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles fgGRNs.AfterSort
        Call RefreshDetailData(Me.fgGRNs.Rows.Item(Me.fgGRNs.Row).Item("GRN_NUMBER").ToString(), False)
    End Sub

    Private Sub fgGRNs_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgGRNs.BeforeEdit
        'Only allow the provisional match column to be edited
        If Not e.Col = fgGRNs.Cols("PROV_MATCH").Index Then
            e.Cancel = True
        End If
    End Sub

    Private Sub fgGRNs_BeforeSelChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles fgGRNs.BeforeSelChange
        'Suppress selection change while the line detail is refreshing.
        If mblnDetailRefreshing Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Sorting is blocked entirely while chSelected is checked.
    ''' </summary>
    Private Sub fgGRNs_BeforeSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles fgGRNs.BeforeSort
        If chSelected.Checked Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Hides every row except the current one, fixed rows excluded, so the detail of a single GRN
    ''' can be shown in the large layout.
    ''' </summary>
    Private Sub fgGRNs_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles fgGRNs.DoubleClick
        Dim intRow As Integer

        'Hide all GRNs except the current one and show the large details grid.
        With Me.fgGRNs
            ' Redraw is turned off so the grid repaints once, not once per hidden row.
            .Redraw = False
            For intRow = .Rows.Fixed To .Rows.Count - 1
                If .Row <> intRow Then
                    .Rows(intRow).Visible = False
                End If
            Next intRow
            .Redraw = True
        End With

        mblnShowLargeDetailsGrid = True
        Call ResizeControl()
    End Sub

    ''' <summary>
    ''' Only the painted text is translated; the cell's stored value is left unchanged.
    ''' </summary>
    Private Sub fgGRNs_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles fgGRNs.OwnerDrawCell
        'Translate chars on re-draw of grid cell.
        e.Text = GetCharTrans(e.Text, False)
    End Sub

    ''' <summary>
    ''' Loads the lines of the newly current GRN. The flag is raised around the refresh so that
    ''' events fired by the refresh itself do not recurse.
    ''' </summary>
    Private Sub fgGRNs_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgGRNs.RowColChange
        If mblnLoaded Then
            If Not mblnDetailRefreshing Then
                mblnDetailRefreshing = True

                Call RefreshDetailData(Me.fgGRNs.Rows.Item(Me.fgGRNs.Row).Item("GRN_NUMBER").ToString(), False)
                mblnDetailRefreshing = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles edits to the three editable line columns and keeps PROV_MATCH, QUANTITY_TO_MATCH,
    ''' VALUE_TO_MATCH and VARIANCE consistent. It then rolls the visible lines up into the current
    ''' GRN row and refreshes the overall totals.
    ''' </summary>
    Private Sub fgGRNDetail_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgGRNDetail.AfterEdit
        Dim intRow As Integer
        Dim blnAtLeastOneLineMatched As Boolean
        Dim decTotLineValToMatch As Decimal
        Dim decExpectedProductCost As Decimal
        Dim decVariance As Decimal

        blnAtLeastOneLineMatched = False
        decTotLineValToMatch = 0

        decExpectedProductCost = 0
        decVariance = 0

        With Me.fgGRNDetail
            ' The quantity must lie between 0 and QUANTITY inclusive, on QUANTITY's side of zero.
            ' With QUANTITY -5, the values -7 and 2 are rejected and -3 is accepted. With QUANTITY
            ' 0, neither test applies.
            If eventArgs.Col = .Cols("QUANTITY_TO_MATCH").Index Then
                'Do not allow quantity to match outside 0 and the Line Quantity.
                If ((.Rows(eventArgs.Row).Item("QUANTITY") > 0) And (.Rows(eventArgs.Row).Item("QUANTITY_TO_MATCH") > .Rows(eventArgs.Row).Item("QUANTITY") Or .Rows(eventArgs.Row).Item("QUANTITY_TO_MATCH") < 0)) Or (.Rows(eventArgs.Row).Item("QUANTITY") < 0 And (.Rows(eventArgs.Row).Item("QUANTITY_TO_MATCH") < .Rows(eventArgs.Row).Item("QUANTITY") Or .Rows(eventArgs.Row).Item("QUANTITY_TO_MATCH") > 0)) Then

                    ' An invalid entry is reset to the full quantity. Processing then continues,
                    ' so the line is recalculated as fully matched.
                    .Rows(eventArgs.Row).Item("QUANTITY_TO_MATCH") = .Rows(eventArgs.Row).Item("QUANTITY")
                    MsgBoxTJ("Quantity to match is invalid.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", 0L, "", Nothing, CType(-1, MessageBoxDefaultButton))
                    eventArgs.Cancel = True
                ElseIf Not SplitAllowed(.Rows(eventArgs.Row).Item("GENERATION_COUNT")) Then
                    'Line can no longer be split.
                    .Rows(eventArgs.Row).Item("QUANTITY_TO_MATCH") = Me.fgGRNDetail.Rows(eventArgs.Row).Item("QUANTITY")

                    MsgBoxTJ("This line has reached the maximum number of times it can be Part Matched.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", 0L, "", Nothing, CType(-1, MessageBoxDefaultButton))
                    eventArgs.Cancel = True
                    Exit Sub
                ' Lines flagged "P" need confirmation. If the user cancels, the entry reverts to
                ' the full quantity and the handler exits before any recalculation.
                ElseIf .Rows(eventArgs.Row).Item("MATCH_FLAG").Equals("P") Then
                    If MsgBoxTJ("This line has already been Provisionally Matched. " & vbNewLine & vbNewLine & "Are you sure you want to part match this line?", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, "", 0L, "", Nothing, CType(-1, MessageBoxDefaultButton)) = DialogResult.Cancel Then
                        .Rows(eventArgs.Row).Item("QUANTITY_TO_MATCH") = Me.fgGRNDetail.Rows(eventArgs.Row).Item("QUANTITY")
                        eventArgs.Cancel = True
                        Exit Sub
                    End If
                End If

                'Set the line match flag
                If .Rows(eventArgs.Row).Item("QUANTITY_TO_MATCH") = 0 Then
                    .Rows(eventArgs.Row).Item("PROV_MATCH") = False
                Else
                    .Rows(eventArgs.Row).Item("PROV_MATCH") = True
                End If

                ' A changed quantity recomputes the value pro rata and clears any manual variance,
                ' because that variance was measured against the old quantity.
                .Rows(eventArgs.Row).Item("VALUE_TO_MATCH") = CalculateLineToMatchValue(.Rows(eventArgs.Row).Item("LINE_COST"), .Rows(eventArgs.Row).Item("QUANTITY_TO_MATCH"), .Rows(eventArgs.Row).Item("QUANTITY"))
                .Rows(eventArgs.Row).Item("VARIANCE") = 0
            ElseIf eventArgs.Col = .Cols("VALUE_TO_MATCH").Index Then
                ' Variance is the typed value minus the pro-rata value. With LINE_COST 100,
                ' QUANTITY 4 and 2 to match, the pro-rata value is 50; typing 55 gives a variance
                ' of 5.
                .Rows(eventArgs.Row).Item("VARIANCE") = .Rows(eventArgs.Row).Item("VALUE_TO_MATCH") - CalculateLineToMatchValue(.Rows(eventArgs.Row).Item("LINE_COST"), .Rows(eventArgs.Row).Item("QUANTITY_TO_MATCH"), .Rows(eventArgs.Row).Item("QUANTITY"))

                ' A value cannot be matched against a zero quantity, so the line is cleared
                ' instead.
                If .Rows(eventArgs.Row).Item("QUANTITY_TO_MATCH") = 0 Then
                    .Rows(eventArgs.Row).Item("PROV_MATCH") = False
                    .Rows(eventArgs.Row).Item("VALUE_TO_MATCH") = 0
                    .Rows(eventArgs.Row).Item("VARIANCE") = 0
                Else
                    .Rows(eventArgs.Row).Item("PROV_MATCH") = True
                End If

            ElseIf eventArgs.Col = .Cols("PROV_MATCH").Index Then
                If .Rows(eventArgs.Row).Item("PROV_MATCH") Then
                    .Rows(eventArgs.Row).Item("QUANTITY_TO_MATCH") = .Rows(eventArgs.Row).Item("QUANTITY")
                    .Rows(eventArgs.Row).Item("VALUE_TO_MATCH") = CalculateLineToMatchValue(.Rows(eventArgs.Row).Item("LINE_COST"), .Rows(eventArgs.Row).Item("QUANTITY_TO_MATCH"), .Rows(eventArgs.Row).Item("QUANTITY"))
                Else
                    .Rows(eventArgs.Row).Item("QUANTITY_TO_MATCH") = 0
                    .Rows(eventArgs.Row).Item("VALUE_TO_MATCH") = 0
                    .Rows(eventArgs.Row).Item("VARIANCE") = 0
                End If
            End If

            'Calculate and display Totals.
            Call CalculateDetailSubTotals()
            .AutoSizeCols(.Cols("QUANTITY_TO_MATCH").Index, .Cols("VARIANCE").Index, 5)

            'Add Total Match value to GRN Grid.
            For intRow = .Rows.Fixed To .Rows.Count - 1
                If .Rows(intRow).Visible = True Then
                    If .Rows(intRow).Item("PROV_MATCH") Then
                        mblnLinesMatched = True

                        blnAtLeastOneLineMatched = True
                        decTotLineValToMatch = decTotLineValToMatch + .Rows(intRow).Item("VALUE_TO_MATCH")

                        decExpectedProductCost = decExpectedProductCost + CalculateLineToMatchValue(.Rows(intRow).Item("LINE_COST"), .Rows(intRow).Item("QUANTITY_TO_MATCH"), .Rows(intRow).Item("QUANTITY"))

                        decVariance = decVariance + .Rows(intRow).Item("VARIANCE")
                    End If
                End If
            Next intRow

            ' These totals are written to the current fgGRNs row, which is the GRN whose lines the
            ' detail grid is showing.
            Me.fgGRNs.Rows(Me.fgGRNs.Row).Item("PROV_MATCH") = blnAtLeastOneLineMatched
            Call UpdateGRNsMatchString(blnAtLeastOneLineMatched, Me.fgGRNs.Rows(Me.fgGRNs.Row).Item("GRN_KEY"))

            Me.fgGRNs.Rows(Me.fgGRNs.Row).Item("VALUE_PROV_MATCHED") = decTotLineValToMatch

            'Expected Product cost will default to GRN Value
            Me.fgGRNs.Rows(Me.fgGRNs.Row).Item("VALUE_EXPECTED") = decExpectedProductCost

            Me.fgGRNs.Rows(Me.fgGRNs.Row).Item("VARIANCE") = decVariance

            Me.fgGRNs.AutoSizeCols(Me.fgGRNs.Cols("VALUE_EXPECTED").Index, Me.fgGRNs.Cols("VARIANCE").Index, 5)
        End With

        'Calculate totals based on current selection.
        Call CalculateSelectedGRNsValues()
    End Sub

    ''' <summary>
    ''' If MatchedFlag is False, a present key is removed by collapsing ";key;" to ";", so ";A;B;"
    ''' becomes ";B;". If MatchedFlag is True, a missing key is appended, so ";B;" becomes ";B;C;".
    ''' Delimiting on both sides stops key "1" from matching inside ";12;". Appending relies on the
    ''' string already ending with a semicolon.
    ''' </summary>
    Private Sub UpdateGRNsMatchString(ByVal MatchedFlag As Boolean, ByVal GRNKey As String)
        'Updates the mstrGRNKeyMatched string which holds the keys of the GRN's which have been part matched.
        If mstrGRNKeyMatched.Contains(";" & GRNKey & ";") And MatchedFlag = False Then
            mstrGRNKeyMatched = Replace(mstrGRNKeyMatched, ";" & GRNKey & ";", ";")

        ElseIf Not (mstrGRNKeyMatched.Contains(";" & GRNKey & ";")) And MatchedFlag = True Then
            mstrGRNKeyMatched &= GRNKey & ";"
        End If
    End Sub

    Private Sub CalculateDetailSubTotals()
        'Calculate and display Totals.
        With Me.fgGRNDetail
            ' A group-on value of -1 produces grand totals over the whole grid, captioned
            ' "Totals", for the value and variance columns.
            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Sum, -1, -1, .Cols("VALUE_TO_MATCH").Index, "Totals")
            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Sum, -1, -1, .Cols("VARIANCE").Index, "Totals")
        End With
    End Sub

    ''' <summary>
    ''' Sums only the ticked GRNs into the summary labels. It then derives the outstanding amount as
    ''' invoice amount minus selected GRN value minus other amounts, and shows lblOK when that
    ''' amount is zero.
    ''' </summary>
    Private Sub CalculateSelectedGRNsValues()
        'Display the results of the part match.

        Dim decLineVal As Decimal
        Dim decExpectedPProdCost As Decimal
        Dim decInvVSGRNVar As Decimal
        Dim i As Integer

        decLineVal = 0
        decExpectedPProdCost = 0
        decInvVSGRNVar = 0

        With Me.fgGRNs
            For i = .Rows.Fixed To .Rows.Count - 1
                'filter out deselected GRNs
                If .Rows(i).Item("PROV_MATCH") Then
                    decLineVal = decLineVal + .Rows(i).Item("VALUE_PROV_MATCHED")
                    decExpectedPProdCost = decExpectedPProdCost + .Rows(i).Item("VALUE_EXPECTED")
                    decInvVSGRNVar = decInvVSGRNVar + .Rows(i).Item("VARIANCE")
                End If
            Next
        End With

        lblSelGRNValText.Text = decLineVal.ToString(mstrDefaultNumberFormat)
        lblExpProdCostText.Text = decExpectedPProdCost.ToString(mstrDefaultNumberFormat)

        lblProdVarText.Text = decInvVSGRNVar.ToString(mstrDefaultNumberFormat)      'Current Invoice value less Invoice amount allocated to a product line.
        ' Both operands are parsed back from label text that has already been formatted, so they
        ' are rounded to mstrDefaultNumberFormat before being added.
        lblInvGRNProdCostText.Text = (CType(lblProdVarText.Text, Decimal) + CType(lblExpProdCostText.Text, Decimal)).ToString(mstrDefaultNumberFormat)

        ' The invoice amount is read from its label text, so that label must hold a parsable
        ' number before this runs.
        lblOutstandingText.Text = Format(CType(lblInvoiceAmountText.Text, Decimal) - CType(lblSelGRNValText.Text, Decimal) - c1NumOtherAmounts.Value, mstrDefaultNumberFormat)

        ' The comparison uses the formatted text. With a two-decimal format, a remainder of 0.004
        ' displays as 0.00, parses to 0, and shows lblOK.
        If CType(lblOutstandingText.Text, Decimal) = 0 Then
            lblOK.Visible = True
        Else
            lblOK.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Fixed and frozen rows are never editable. With one fixed row and no frozen rows, only row 0
    ''' is blocked.
    ''' </summary>
    Private Sub fgGRNDetail_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgGRNDetail.BeforeEdit
        'So some columns can not be edited if the line has already been matched.

        If e.Row > fgGRNDetail.Rows.Frozen + fgGRNDetail.Rows.Fixed - 1 Then
            'Non fixed row 
            If CellIsEditable(e.Row, e.Col) = False Then
                e.Cancel = True
            End If
        Else
            e.Cancel = True
        End If


    End Sub

    ''' <summary>
    ''' Only PROV_MATCH, VALUE_TO_MATCH and QUANTITY_TO_MATCH can be editable. Any other column, or
    ''' a grid without a PROV_MATCH column, falls through and returns the Boolean default, False.
    ''' </summary>
    Private Function CellIsEditable(ByVal Row As Integer, ByVal Col As Integer) As Boolean
        'If column is PROV_MATCH, VALUE_TO_MATCH or QUANTITY_TO_MATCH then.

        If ((Not Me.fgGRNDetail.Cols("PROV_MATCH") Is Nothing) AndAlso (Col = Me.fgGRNDetail.Cols("PROV_MATCH").Index Or Col = Me.fgGRNDetail.Cols("VALUE_TO_MATCH").Index Or Col = Me.fgGRNDetail.Cols("QUANTITY_TO_MATCH").Index)) Then
            'Allow editing of lines which have not been matched in full
            If Not IsDBNull(fgGRNDetail.Rows(Row).Item("MATCH_FLAG")) Then
                ' "M" marks a fully matched line. Any other flag, including DBNull, allows
                ' editing.
                If fgGRNDetail.Rows(Row).Item("MATCH_FLAG").Equals("M") Then
                    Return False
                Else
                    Return True
                End If
            Else
                Return True
            End If
        End If

    End Function

    ''' <summary>
    ''' ExitMode is recorded before FinishAction runs.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        ExitMode = ExitType.etCancel
        Me.FinishAction()
    End Sub

End Class
