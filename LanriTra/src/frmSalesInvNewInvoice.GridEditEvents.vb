Imports C1.Win.C1FlexGrid

Partial Public Class frmSalesInvNewInvoice
    Inherits System.Windows.Forms.Form

    'True if the order is to be entered in "gross" amounts

#Region "Form event handlers"
    ''' <summary>
    ''' Shared AfterEdit handler for all three grids, branching on the sender. Every path ends by
    ''' recolouring the edited grid, including the early exit, because that exit re-runs this
    ''' handler.
    ''' </summary>
    Private Sub fgData_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgData.AfterEdit, fgPosting.AfterEdit, fgPostingRV.AfterEdit
        Dim fgFlex As C1FlexGrid = DirectCast(sender, C1FlexGrid)

        'Narratives need to be checked for linefeeds etc
        If fgFlex.Equals(fgData) Then
            If e.Col = fgFlex.Cols("NARRATIVE_ID").Index Then
                ' Narratives(False) is turned into a fresh table view so that setting its
                ' RowFilter here does not affect other users of the narrative list.
                Using dvNarr As DataView = Narratives(False).ToTable.DefaultView

                    If IsDBNull(fgFlex.Rows(e.Row).Item(e.Col)) Then
                        ' A null ID is filtered as -1 rather than concatenating DBNull into the
                        ' filter expression. The narrative text is copied only when exactly one
                        ' row matches, so otherwise the existing text stays.
                        dvNarr.RowFilter = "NARRATIVE_ID = -1"
                    Else
                        dvNarr.RowFilter = "NARRATIVE_ID = " & fgFlex.Rows(e.Row).Item(e.Col)
                    End If

                    If dvNarr.Count = 1 Then
                        fgFlex.Rows(fgFlex.Row).Item(fgFlex.Cols("NARRATIVE").Index) = dvNarr(0)("NARRATIVE").ToString
                    End If
                End Using
                ' The row height is fitted after the narrative text changes, since a narrative can
                ' span several lines.
                fgFlex.AutoSizeRow(e.Row)
            ElseIf e.Col = fgData.Cols("NARRATIVE").Index Then
                ' The edited text is replaced by the GetCharTrans result with trailing whitespace
                ' removed.
                fgFlex.Rows(e.Row).Item(e.Col) = GetCharTrans(CNullStr(fgFlex.Rows(e.Row).Item(e.Col).ToString), True).ToString.TrimEnd
                fgFlex.AutoSizeRow(e.Row)
            ElseIf e.Col = fgFlex.Cols("VAT_CODE").Index Then
                Using dv As DataView = GetVATdv(True)
                    Dim rng As CellRange = fgFlex.GetCellRange(e.Row, e.Col)
                    ' The VAT code is quoted into the filter; the matching row supplies the rate
                    ' for the VAT_RATE column.
                    dv.RowFilter = "CODE = '" & rng.Data & "'"
                    If dv.Count > 0 Then
                        rng = fgFlex.GetCellRange(e.Row, fgFlex.Cols("VAT_RATE").Index)
                        rng.Data = CDec(dv(0)("TAX_RATE"))
                        ' Only the amount column being entered in the current mode (gross or net)
                        ' is given a zero when empty, so the line has a value to calculate from.
                        If mblnGrossValues Then
                            rng = fgFlex.GetCellRange(e.Row, fgFlex.Cols("AMOUNT_GROSS").Index)
                        Else
                            rng = fgFlex.GetCellRange(e.Row, fgFlex.Cols("AMOUNT_NET").Index)
                        End If
                        If IsDBNull(rng.Data) Then
                            rng.Data = 0
                        End If
                    Else
                        ' rng still points at the VAT_CODE cell here, so an unknown code is
                        ' blanked.
                        rng.Data = Nothing
                    End If
                End Using
            End If

            ' A row left with no content by this edit is removed straight away.
            If DetailGridRowIsEmpty(e.Row) Then
                DeleteGridRow(fgData, e.Col)
            End If

            ' If the subtotals cannot be recalculated, the derived amount is zeroed. In gross mode
            ' this is the net column, and in net mode the gross column. The whole handler then
            ' runs again for the same cell. The Exit Sub stops the rest of this pass, so the tail
            ' steps are not done twice.
            If Not RecalculateSubtotals() Then
                Dim rngAmount As CellRange
                If mblnGrossValues Then
                    rngAmount = fgFlex.GetCellRange(e.Row, fgFlex.Cols("AMOUNT_NET").Index)
                Else
                    rngAmount = fgFlex.GetCellRange(e.Row, fgFlex.Cols("AMOUNT_GROSS").Index)
                End If
                rngAmount.Data = 0
                fgData_AfterEdit(sender, e)
                Exit Sub
            End If

            ' The clear-grid link is shown only while DetailLinesCanBeDeleted allows it.
            lbllnkClearGrid.Visible = DetailLinesCanBeDeleted()

            ' Both the document and posting tabs follow a single validation of the detail lines,
            ' so neither can be opened while the lines are invalid.
            c1tpDocument.Enabled = ValidateDetails(True)
            c1tpPosting.Enabled = c1tpDocument.Enabled
        Else
            If fgFlex.Equals(fgPosting) Then
                If fgFlex.Cols(e.Col).Name.Equals("CONTRA_ACCOUNT") Then
                    Dim VBCodes As New clsValidFMABookingCodes(Me.FMACompany)
                    ' And (not AndAlso) evaluates both checks every time. The account must be
                    ' valid and must also fit the currency selected in tjcboCurrency.
                    If VBCodes.ValidContraAccount(fgFlex.Rows(e.Row).Item(e.Col)) And VBCodes.ValidContraAccountCurrency(fgFlex.Rows(e.Row).Item(e.Col), tjcboCurrency.SelectedValue) Then
                        ' After the analysis rule for the account is applied, the project, cost
                        ' centre, fixed-asset and A codes of this row are refreshed against that
                        ' account.
                        VBCodes.FMAAnalysisRule(fgFlex.Rows(e.Row).Item(e.Col))
                        UpdateACodes("PROJECT", fgFlex.Rows(e.Row).Item(e.Col), e.Row, sender)
                        UpdateACodes("COST_CENTRE", fgFlex.Rows(e.Row).Item(e.Col), e.Row, sender)
                        UpdateACodes("F_CODE", fgFlex.Rows(e.Row).Item(e.Col), e.Row, sender)
                        UpdateACodes("A_CODE", fgFlex.Rows(e.Row).Item(e.Col), e.Row, sender)

                        If Not VBCodes.ValidContraWithVoucherType(fgFlex.Rows(e.Row).Item(e.Col), mstrVoucherGroup) Then
                            ' The semicolon delimiters make this an exact-token match. A voucher
                            ' type of "ID" gives ";ID;", which is found, while "I" gives ";I;",
                            ' which is not. The user is only warned; the account is kept.
                            If ";ID;CC;".Contains(";" & modFMASalesInvoicing.GetVoucherType(mstrVoucherGroup) & ";") Then
                                MsgBoxTJ(LGS("msgInvExpenseAccount", "Warning - This is an ""expense"" account", TextSuffixes.tsNone))
                            End If
                        End If

                        ' This only ever sets the flag to True. An account that does not qualify
                        ' leaves an earlier True in place.
                        If modFMASalesInvoicing.RecurringVoucherAllowedForAccountVG(fgFlex.Rows(e.Row).Item(e.Col), mstrVoucherGroup) Then
                            fgFlex.Rows(e.Row).Item("USE_RECURRING_VOUCHER") = True
                        End If
                    Else
                        ' Analysis codes are cleared only when the account was blanked. An invalid
                        ' but non-blank account leaves them as they were.
                        If CNullStr(fgFlex.Rows(e.Row).Item(e.Col)).Length = 0 Then
                            fgFlex.Rows(e.Row).Item(fgFlex.Cols("PROJECT").Index) = ""
                            fgFlex.Rows(e.Row).Item(fgFlex.Cols("COST_CENTRE").Index) = ""
                            fgFlex.Rows(e.Row).Item(fgFlex.Cols("ASSET_LEDGER").Index) = ""
                            fgFlex.Rows(e.Row).Item(fgFlex.Cols("F_CODE").Index) = ""
                            fgFlex.Rows(e.Row).Item(fgFlex.Cols("A_CODE").Index) = ""
                        End If
                    End If
                End If
                If fgFlex.Cols(e.Col).Name.Equals("ASSET_LEDGER") Then
                    ' Removing the asset ledger also removes the fixed-asset code, since that code
                    ' is only checked in combination with a ledger.
                    If CNullStr(fgFlex.Rows(e.Row).Item("ASSET_LEDGER")).Trim.Length = 0 Then
                        fgFlex.Rows(e.Row).Item("F_CODE") = ""
                    Else
                        If CNullStr(fgFlex.Rows(e.Row).Item("F_CODE")).Trim.Length > 0 Then
                            Dim VBCodes As New clsValidFMABookingCodes(Me.FMACompany)
                            ' The ledger and code are concatenated and validated against the row's
                            ' contra account. For example, ledger "A" with code "100" is checked
                            ' as "A100". An invalid combination clears the code.
                            If Not VBCodes.AnalysisCodeValid(clsValidFMABookingCodes.AnalysisCodeType.fmaacFixedAsset, fgFlex.Rows(e.Row).Item("ASSET_LEDGER") & fgFlex.Rows(e.Row).Item("F_CODE"), fgFlex.Rows(e.Row).Item("CONTRA_ACCOUNT")) Then
                                fgFlex.Rows(e.Row).Item("F_CODE") = ""
                            End If
                        End If
                    End If
                End If

                If fgFlex.Cols("BOOK_TEXT").Index = e.Col Then
                    If CNullStr(fgFlex.Rows(e.Row).Item(e.Col)).Trim.Length > 0 Then
                        ' New booking text is added to the combo list only when it is not already
                        ' there as a pipe-delimited entry, either in the middle of the list or as
                        ' its last item.
                        If Not fgFlex.Cols("BOOK_TEXT").ComboList.Contains("|" & fgFlex.Rows(e.Row).Item(e.Col) & "|") And _
                            Not fgFlex.Cols("BOOK_TEXT").ComboList.EndsWith("|" & fgFlex.Rows(e.Row).Item(e.Col)) Then
                            AddBookText(fgFlex.Rows(e.Row).Item(e.Col), sender)
                        End If
                    End If
                End If

                ' Column visibility is re-evaluated after every posting edit, because the account
                ' and ledger entered can change which columns apply.
                ShowHideRelevantColumns()
            ElseIf fgFlex.Equals(fgPostingRV) Then
                ' This is the same account handling as the posting grid, but without fixed-asset
                ' codes, asset ledger or the recurring-voucher flag.
                If fgFlex.Cols(e.Col).Name.Equals("CONTRA_ACCOUNT") Then
                    Dim VBCodes As New clsValidFMABookingCodes(Me.FMACompany)
                    If VBCodes.ValidContraAccount(fgFlex.Rows(e.Row).Item(e.Col)) And VBCodes.ValidContraAccountCurrency(fgFlex.Rows(e.Row).Item(e.Col), tjcboCurrency.SelectedValue) Then
                        VBCodes.FMAAnalysisRule(fgFlex.Rows(e.Row).Item(e.Col))
                        UpdateACodes("PROJECT", fgFlex.Rows(e.Row).Item(e.Col), e.Row, sender)
                        UpdateACodes("COST_CENTRE", fgFlex.Rows(e.Row).Item(e.Col), e.Row, sender)
                        UpdateACodes("A_CODE", fgFlex.Rows(e.Row).Item(e.Col), e.Row, sender)
                        If Not VBCodes.ValidContraWithVoucherType(fgFlex.Rows(e.Row).Item(e.Col), mstrVoucherGroup) Then
                            If ";ID;CC;".Contains(";" & modFMASalesInvoicing.GetVoucherType(mstrVoucherGroup) & ";") Then
                                MsgBoxTJ(LGS("MsgExpenseAccount", "Warning - This is an ""expense"" account", TextSuffixes.tsNone))
                            End If
                        End If
                    Else
                        If CNullStr(fgFlex.Rows(e.Row).Item(e.Col)).Length = 0 Then
                            fgFlex.Rows(e.Row).Item(fgFlex.Cols("PROJECT").Index) = ""
                            fgFlex.Rows(e.Row).Item(fgFlex.Cols("COST_CENTRE").Index) = ""
                            fgFlex.Rows(e.Row).Item(fgFlex.Cols("A_CODE").Index) = ""
                        End If
                    End If
                End If

                If fgFlex.Cols("BOOK_TEXT").Index = e.Col Then
                    If CNullStr(fgFlex.Rows(e.Row).Item(e.Col)).Trim.Length > 0 Then
                        If Not fgFlex.Cols("BOOK_TEXT").ComboList.Contains("|" & fgFlex.Rows(e.Row).Item(e.Col) & "|") And _
                            Not fgFlex.Cols("BOOK_TEXT").ComboList.EndsWith("|" & fgFlex.Rows(e.Row).Item(e.Col)) Then
                            AddBookText(fgFlex.Rows(e.Row).Item(e.Col), sender)
                        End If
                    End If
                End If

                ShowHideRelevantColumnsRV()
            End If
        End If
        fgFlex = Nothing
        ColorGrid(sender)
    End Sub

    Private Sub fgData_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgData.BeforeEdit, fgPosting.BeforeEdit, fgPostingRV.BeforeEdit
        ' Editability is enforced only when the grid itself is the active control. Edits started
        ' while focus is elsewhere bypass this check.
        If Me.ActiveControl.Equals(sender) Then
            If Not CellIsEditable(e.Row, e.Col, sender) Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub fgData_BeforeRowColChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles fgData.BeforeRowColChange
        'Check for valid data when moving to another row, except while the grid is refreshing
        If Not mblnGridRefreshing And mblnFormLoaded Then
            ' Row 0 is excluded, and the old row must still exist, since it may have been deleted
            ' during the edit.
            If e.OldRange.TopRow > 0 And e.OldRange.TopRow < fgData.Rows.Count Then
                ' Row details are validated only when the selection leaves the old row. Moving
                ' along the same row is allowed even if the row is incomplete.
                If e.NewRange.TopRow <> e.OldRange.TopRow Or e.NewRange.BottomRow <> e.OldRange.BottomRow Then
                    If Not ValidRowDetails(e.OldRange.TopRow) Then
                        e.Cancel = True
                    End If
                End If
                ' Landing on a read-only cell cancels the move and jumps to the next editable cell
                ' instead. The search goes backwards when the column or row decreased. For
                ' example, moving from column 5 to column 4 searches backwards.
                If CellIsEditable(e.NewRange.r1, e.NewRange.c1, sender) = False Then
                    GridMoveToNextCell(e.NewRange.c1, e.NewRange.r1, sender, (e.NewRange.c1 < e.OldRange.c1) Or (e.NewRange.r1 < e.OldRange.r1))
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike fgData, the posting grids do no row validation on movement; they only skip read-only
    ''' cells.
    ''' </summary>
    Private Sub fgPosting_BeforeRowColChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles fgPosting.BeforeRowColChange, fgPostingRV.BeforeRowColChange
        Dim fgFlex As C1FlexGrid = DirectCast(sender, C1FlexGrid)
        If CellIsEditable(e.NewRange.r1, e.NewRange.c1, sender) = False Then
            GridMoveToNextCell(e.NewRange.c1, e.NewRange.r1, sender, (e.NewRange.c1 < e.OldRange.c1) Or (e.NewRange.r1 < e.OldRange.r1))
            e.Cancel = True
        End If
        fgFlex = Nothing
    End Sub

    Private Sub fgData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fgData.KeyDown, fgPosting.KeyDown, fgPostingRV.KeyDown
        Dim fgFlex As C1FlexGrid = DirectCast(sender, C1FlexGrid)
        ' Tab and Delete are taken over only while the grid allows editing; otherwise the grid's
        ' normal key handling applies.
        If fgFlex.AllowEditing Then
            If e.KeyCode = Keys.Tab And Not e.Shift Then
                'Try to move to the next editable cell in the line. If none found, move down to the next row at first editable cell. If that isn't editable, move to next editable cell, etc. If none found or end of the grid reached, go to the next control.
                Dim blnMoveBeyondLastEditable As Boolean = (fgFlex.Row = (fgFlex.Rows.Count - 1)) 'True if the test should be done for movement outside the grid
                Dim intRetval As Integer

                ' FindEditableCell returns -1 when no editable cell follows the current one in
                ' this row. On the last row that means focus leaves the grid. On any other row,
                ' GridMoveToNextCell carries the search onward.
                intRetval = FindEditableCell(fgFlex.Col + 1, fgFlex.Cols.Count - 1, fgFlex.Row, sender)
                If blnMoveBeyondLastEditable And (fgFlex.Col = fgFlex.Cols.Count - 1 OrElse intRetval = -1) Then
                    TabToNextControl(sender)
                Else
                    GridMoveToNextCell(fgFlex.Col + 1, fgFlex.Row, sender, False)
                End If
                ' Marking the key handled stops the grid's own Tab behaviour from moving the
                ' cursor a second time.
                e.Handled = True
            ElseIf fgFlex.Equals(fgData) AndAlso (e.KeyCode = Keys.Delete) Then
                'Delete the contents of the cell if possible
                If fgFlex.Col = fgFlex.Cols("AMOUNT_NET").Index Or fgFlex.Col = fgFlex.Cols("AMOUNT_GROSS").Index Then
                    ' Amounts are cleared to DBNull directly, without opening an editor. The
                    ' return value of RecalculateSubtotals is not checked here, unlike in
                    ' AfterEdit.
                    With fgFlex.GetCellRange(fgFlex.Row, fgFlex.Col)
                        .Data = System.DBNull.Value
                    End With
                    'Force the recalculation of the VAT amount
                    RecalculateSubtotals()
                ElseIf fgFlex.Col = fgFlex.Cols("NARRATIVE").Index Then
                    ' For text and combo columns the editor is opened and its value emptied. The
                    ' cell itself only changes when that editing session ends.
                    fgFlex.StartEditing(fgFlex.Row, fgFlex.Col)
                    DirectCast(fgData.Editor, TextBox).Text = ""
                ElseIf fgFlex.Col = fgFlex.Cols("NARRATIVE_ID").Index Then
                    fgFlex.StartEditing(fgFlex.Row, fgFlex.Col)
                    DirectCast(fgFlex.Editor, clstjcboFgEdNarratives).SelectedValue = System.DBNull.Value
                ElseIf fgFlex.Col = fgFlex.Cols("VAT_CODE").Index Then
                    fgFlex.StartEditing(fgFlex.Row, fgFlex.Col)
                    DirectCast(fgFlex.Editor, clstjcboFlexgridEditor).SelectedValue = System.DBNull.Value
                End If
                ' If the deletion left the row empty, the row is removed, matching the rule
                ' applied after edits.
                If DetailGridRowIsEmpty(fgFlex.Row) Then
                    DeleteGridRow(sender, fgFlex.Col)
                End If
            End If
        End If
        fgFlex = Nothing
    End Sub
#End Region

End Class
