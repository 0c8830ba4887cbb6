Option Explicit On

Imports C1.Win.C1Command
Imports System.Windows.Forms
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List
Imports C1.Win.C1Input
Imports System.Linq
Imports System.Data.OleDb
Imports System.Data.SqlTypes
Imports System.Drawing.Printing

Partial Public Class frmSalesInvNewInvoice
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------------------------------------
    ' Purpose: Compress Posing Lines
    '----------------------------------------------------------------------------------------
    Private Sub CompressPostingLines()

        ' First selected row found is the target that every compatible selected row is folded
        ' into; -1 means nothing is selected and the method does nothing.
        Dim intNextRow As Integer
        '
        ' Get the first selected row
        '
        intNextRow = NextSelectedRow(fgPosting, -1)
        '
        If intNextRow <> -1 Then

            '
            ' Copy Amount values from each marked row into the first
            '
            Dim intProgRow As Integer
            Dim iCol As Integer
            Dim intTempRows() As Integer
            Dim blnIncompatible As Boolean
            Dim i As Integer
            '
            ' Mark the first row
            ReDim intTempRows(0)
            ' Slot 0 holding -1 marks the list as empty, so the first incompatible row overwrites
            ' it rather than growing the array.
            intTempRows(0) = -1
            '
            With fgPosting
                ' The target is deselected before the loop so NextSelectedRow never hands it back
                ' as a source row; moving .Row to it puts the grid cursor on the surviving line.
                .Rows.Item(intNextRow)("SELECTED") = False
                .Row = intNextRow
                ColorGrid(fgPosting)
                ' Runs while any row is still selected; each pass either removes the source row or
                ' deselects it, so the selection shrinks every time and the loop ends.
                Do While NextSelectedRow(fgPosting, -1) <> -1
                    '
                    intProgRow = NextSelectedRow(fgPosting, intProgRow)
                    ' Use the VAT Rate column for a shorthand rule as to
                    ' whether each row can be merged.
                    '
                    ' If a row with "VAT_RATE" = x finds a row with a different "VAT_RATE",
                    ' then do not merge these rows.
                    '
                    If ValuesAreIdentical(.Rows.Item(intNextRow)("VAT_RATE"), .Rows.Item(intProgRow)("VAT_RATE")) Then
                        ' Scans only the analysis columns; the loop finishes without Exit For only
                        ' when no column compared as 3, leaving iCol equal to Cols.Count, which
                        ' the next test relies on.
                        For iCol = 0 To .Cols.Count - 1
                            Select Case .Cols.Item(iCol).Name
                                Case "COST_CENTRE", "PROJECT", "F_CODE", "A_CODE", "BOOK_TEXT", "CONTRA_ACCOUNT", "ASSET_LEDGER"
                                    If RowValueCompare(intNextRow, intProgRow, iCol, fgPosting) = 3 Then
                                        '
                                        ' Different Analysis codes
                                        Exit For
                                    End If
                            End Select
                        Next iCol
                        ' Reaching Cols.Count means no analysis column blocked the merge, so the
                        ' source values are folded into the target row.
                        If iCol >= .Cols.Count Then
                            '
                            ' Can merge
                            For iCol = 0 To .Cols.Count - 1
                                ' Columns not named below keep the target's existing values.
                                With fgPosting.GetCellRange(intNextRow, iCol)
                                    '
                                    Select Case fgPosting.Cols.Item(iCol).Name
                                        Case "SELECTED"
                                            .Data = "0"
                                        ' LINE_NO, VAT_CODE, VAT_RATE and USE_RECURRING_VOUCHER
                                        ' are written back from the target, so the merged line
                                        ' keeps the target's number and rate.
                                        Case "LINE_NO"
                                            .Data = fgPosting.Rows.Item(intNextRow).Item(iCol)
                                        Case "NARRATIVE"
                                            ' When RowValueCompare sets bit 4 the target narrative
                                            ' survives but only up to its first line break;
                                            ' otherwise the narrative is cleared.
                                            If RowValueCompare(intNextRow, intProgRow, iCol, fgPosting) And 4 Then
                                                If fgPosting.Rows.Item(intNextRow).Item(iCol).ToString.Contains(vbCrLf) Then
                                                    ' InStr is 1-based, so its position minus 1 is the
                                                    ' length for Substring; for "Rent" & vbCrLf & "Q1"
                                                    ' InStr gives 5 and Substring(0, 4) gives "Rent".
                                                    .Data = fgPosting.Rows.Item(intNextRow).Item(iCol).ToString.Substring(0, InStr(1, fgPosting.Rows.Item(intNextRow).Item(iCol).ToString, vbCrLf) - 1)
                                                Else
                                                    .Data = fgPosting.Rows.Item(intNextRow).Item(iCol)
                                                End If
                                            Else
                                                .Data = ""
                                            End If
                                        Case "AMOUNT"
                                            ' Amounts add; a target of 100 merged with a source of
                                            ' 50 leaves 150 on the target, and AMOUNT_VAT and the
                                            ' home amounts below add the same way.
                                            .Data = fgPosting.Rows(intNextRow).Item("AMOUNT") + fgPosting.Rows(intProgRow).Item("AMOUNT")
                                        Case "VAT_CODE", "VAT_RATE"
                                            .Data = fgPosting.Rows.Item(intNextRow).Item(iCol)
                                        Case "AMOUNT_VAT"
                                            .Data = fgPosting.Rows(intNextRow).Item("AMOUNT_VAT") + fgPosting.Rows(intProgRow).Item("AMOUNT_VAT")
                                        Case "COST_CENTRE", "PROJECT", "F_CODE", "A_CODE", "BOOK_TEXT", "CONTRA_ACCOUNT", "ASSET_LEDGER"
                                            ' A result of 2 takes the source row's analysis value;
                                            ' any other result keeps the target's, so a code
                                            ' present on only one side can survive the merge.
                                            If RowValueCompare(intNextRow, intProgRow, iCol, fgPosting) = 2 Then
                                                .Data = fgPosting.Rows(intProgRow).Item(iCol)
                                            Else
                                                .Data = fgPosting.Rows(intNextRow).Item(iCol)
                                            End If
                                        Case "USE_RECURRING_VOUCHER"
                                            .Data = fgPosting.Rows(intNextRow).Item(iCol)
                                        Case "HOME_AMOUNT_NET"
                                            .Data = fgPosting.Rows.Item(intNextRow).Item("HOME_AMOUNT_NET") + fgPosting.Rows.Item(intProgRow).Item("HOME_AMOUNT_NET")
                                        Case "HOME_AMOUNT_GROSS"
                                            .Data = fgPosting.Rows.Item(intNextRow).Item("HOME_AMOUNT_GROSS") + fgPosting.Rows.Item(intProgRow).Item("HOME_AMOUNT_GROSS")
                                    End Select
                                End With
                            Next iCol
                            '
                            ' Remove item from the collection
                            '
                            .RemoveItem(intProgRow)
                            ' Recorded as merged; the source row is gone, so it needs no
                            ' deselecting or restoring.
                            blnIncompatible = False
                            mblnPostingsModified = True
                        Else
                            blnIncompatible = True
                        End If

                    Else

                        blnIncompatible = True

                    End If

                    If blnIncompatible Then
                        .Rows.Item(intProgRow)("SELECTED") = False
                        ' The array grows only once the sentinel has been overwritten, so the
                        ' first incompatible row lands in slot 0.
                        If intTempRows(UBound(intTempRows)) <> -1 Then ReDim Preserve intTempRows(UBound(intTempRows) + 1)
                        intTempRows(UBound(intTempRows)) = intProgRow
                    End If

                    ' Recolours after every pass so selection and removal show at once.
                    ColorGrid(fgPosting)

                Loop

                ' Restore the original selected rows
                If intTempRows(UBound(intTempRows)) <> -1 Then
                    '
                    For i = LBound(intTempRows) To UBound(intTempRows)
                        ' Incompatible rows are reselected, and the nested call takes the first of
                        ' them as a new target; every pass removes at least its target from the
                        ' selection, so the recursion ends.
                        .Rows.Item(intTempRows(i)).Item("SELECTED") = True
                    Next i
                    '
                    ' Recalculate the incompatible rows
                    CompressPostingLines()
                    '
                End If

            End With

            ' Subtotals are recomputed once the merging in this pass and any nested passes is
            ' done.
            RecalculateSubtotalsPosting()

        End If

    End Sub

    ''' <summary>
    ''' Works like CompressPostingLines on the RV grid, but without the VAT rate check: only the
    ''' five analysis columns below can block a merge, and amounts are summed on one side according
    ''' to the credit-note flag.
    ''' </summary>
    Private Sub CompressPostingLinesRV()

        Dim intNextRow As Integer
        '
        ' Get the first selected row
        '
        intNextRow = NextSelectedRow(fgPostingRV, -1)
        '
        If intNextRow <> -1 Then

            '
            ' Copy Amount values from each marked row into the first
            '
            Dim intProgRow As Integer
            Dim iCol As Integer
            Dim intTempRows() As Integer
            Dim blnIncompatible As Boolean
            Dim i As Integer
            '
            ' Mark the first row
            ReDim intTempRows(0)
            ' -1 marks the incompatible-row list as empty, as in CompressPostingLines.
            intTempRows(0) = -1
            '
            With fgPostingRV
                ' Clearing the target first keeps it out of the source search in the loop below.
                .Rows.Item(intNextRow)("SELECTED") = 0
                .Row = intNextRow
                ColorGrid(fgPostingRV)
                '
                Do While NextSelectedRow(fgPostingRV, -1) <> -1
                    '
                    intProgRow = NextSelectedRow(fgPostingRV, intProgRow)
                    '
                    For iCol = 0 To .Cols.Count - 1
                        Select Case .Cols.Item(iCol).Name
                            ' Only these columns prevent merge.
                            Case "CONTRA_ACCOUNT", "PROJECT", "COST_CENTRE", "BOOK_TEXT", "A_CODE"
                                If RowValueCompare(intNextRow, intProgRow, iCol, fgPostingRV) = 3 Then
                                    '
                                    ' Different Analysis codes
                                    Exit For
                                End If
                        End Select
                    Next iCol
                    ' iCol equals Cols.Count only when no analysis column compared as 3.
                    If iCol >= .Cols.Count Then
                        For iCol = 0 To .Cols.Count - 1
                            ' Columns not listed keep the target's values, including the side of
                            ' debit or credit that is not summed.
                            With fgPostingRV.GetCellRange(intNextRow, iCol)
                                '
                                Select Case fgPostingRV.Cols.Item(iCol).Name
                                    Case "SELECTED"
                                        .Data = "0"
                                    ' Only the debit side is summed on credit notes and only the
                                    ' credit side otherwise; home amounts are summed in both
                                    ' cases.
                                    Case "DEBIT_FINAL_AMOUNT", "DEBIT_NORMAL_AMOUNT"
                                        ' Debits are summed on credit notes
                                        If mblnVoucherGroupIsCReditNote Then .Data = fgPostingRV.GetData(intNextRow, iCol) + fgPostingRV.GetData(intProgRow, iCol)
                                    Case "CREDIT_NORMAL_AMOUNT", "CREDIT_FINAL_AMOUNT"
                                        ' Credits are summed on normal invoices
                                        If Not mblnVoucherGroupIsCReditNote Then .Data = fgPostingRV.GetData(intNextRow, iCol) + fgPostingRV.GetData(intProgRow, iCol)
                                    Case "HOME_AMOUNT_NORMAL", "HOME_AMOUNT_FINAL"
                                        .Data = fgPostingRV.GetData(intNextRow, iCol) + fgPostingRV.GetData(intProgRow, iCol)
                                    Case "CONTRA_ACCOUNT", "PROJECT", "COST_CENTRE", "BOOK_TEXT", "A_CODE"
                                        ' A result of 2 copies the source's code; otherwise the
                                        ' target's code is kept.
                                        If RowValueCompare(intNextRow, intProgRow, iCol, fgPostingRV) = 2 Then
                                            .Data = fgPostingRV.Rows(intProgRow).Item(iCol)
                                        Else
                                            .Data = fgPostingRV.Rows(intNextRow).Item(iCol)
                                        End If
                                End Select
                            End With
                        Next iCol
                        '
                        ' Delete source row
                        '
                        .RemoveItem(intProgRow)
                        blnIncompatible = False
                        '
                        mblnPostingsRVModified = True
                        ' Called after every successful merge.
                        EnablePostingsRVControls()

                    Else
                        blnIncompatible = True
                    End If

                    If blnIncompatible Then
                        .Rows.Item(intProgRow)("SELECTED") = 0
                        If intTempRows(UBound(intTempRows)) <> -1 Then
                            ' Length is one past UBound, so this adds exactly one slot, which the
                            ' next line fills.
                            ReDim Preserve intTempRows(intTempRows.Length)
                        End If
                        intTempRows(intTempRows.Length - 1) = intProgRow
                    Else
                        Dim intPreviousRow As Integer
                        '
                        ' After merge, re-number the lines of the same group
                        '
                        If intProgRow < .Rows.Count Then
                            intPreviousRow = intProgRow - 1
                            ' Walks from the row above the gap while rows share its RV_GROUP_NO
                            ' and numbers them on from that row's line number, giving each row its
                            ' distance from the first plus that number.
                            Do While .Rows(intProgRow - 1)("RV_GROUP_NO") = .Rows(intPreviousRow)("RV_GROUP_NO")
                                .Rows(intPreviousRow).Item(.Cols("RV_GROUP_LINE_NO").Index) =
                                    .Rows.Item(intProgRow - 1)("RV_GROUP_LINE_NO") + 1 +
                                        intPreviousRow - intProgRow
                                intPreviousRow = intPreviousRow + 1
                                ' Stops at the grid's end so the next group test never reads past
                                ' the last row.
                                If intPreviousRow = .Rows.Count Then Exit Do
                            Loop
                        End If
                        '
                    End If
                    '
                    ColorGrid(fgPostingRV)
                    '
                Loop
                '
                ' Restore the original selected rows
                If intTempRows(UBound(intTempRows)) <> -1 Then
                    For i = LBound(intTempRows) To UBound(intTempRows)
                        ' Reselected incompatible rows form the input of the nested pass, which
                        ' merges them among themselves.
                        .Rows(intTempRows(i)).Item("SELECTED") = True
                    Next i
                    '
                    ' Recalculate the incompatible rows
                    CompressPostingLinesRV()
                    '
                End If
                '
            End With

        End If

    End Sub

    Private Sub btnPostingMerge_Click(sender As System.Object, e As System.EventArgs) _
            Handles btnPostingMerge.Click

        CompressPostingLines()
        ' Set focus to the grid
        fgPosting.Focus()

    End Sub

    ''' <summary>
    ''' Keeps tjnumSplitAdded equal to the current row's amount minus the typed split, so both parts
    ''' add up to the original line.
    ''' </summary>
    Private Sub tjnumSplitCurrent_TextChanged(sender As Object, e As System.EventArgs) _
            Handles tjnumSplitCurrent.TextChanged

        Dim obj As ucTJNumeric = sender
        ' Reacts only while this control has focus, so values set by code do not trigger a
        ' recalculation.
        If Not obj.Equals(Me.ActiveControl) Then Exit Sub
        '
        If c1tabInvoice.SelectedIndex = InvoicePage.ipDeferredRevenue Then
            '
            If mblnVoucherGroupIsCReditNote Then
                ' Credit notes split the debit amount and other vouchers the credit amount; a
                ' credit of 200 with 150 typed gives 50.
                tjnumSplitAdded.Value = fgPostingRV.Rows(fgPostingRV.Row)("DEBIT_NORMAL_AMOUNT") - CNullDec(obj.c1Numeric.Text)
            Else
                tjnumSplitAdded.Value = fgPostingRV.Rows(fgPostingRV.Row)("CREDIT_NORMAL_AMOUNT") - CNullDec(obj.c1Numeric.Text)
            End If
            '
        ElseIf c1tabInvoice.SelectedIndex = InvoicePage.ipPostings Then
            '
            tjnumSplitAdded.Value = fgPosting.Rows(fgPosting.Row)("AMOUNT") - CNullDec(obj.c1Numeric.Text)
            '
        End If
        '
        obj = Nothing

    End Sub

    ''' <summary>
    ''' Handles AfterAddRow for every grid wired to it, so the new row takes the same colouring as
    ''' the rest.
    ''' </summary>
    Private Sub fgData_AfterAddRow(sender As System.Object, e As C1.Win.C1FlexGrid.RowColEventArgs) _
            Handles fgData.AfterAddRow

        'Color the newly added row
        ColorGrid(sender)

    End Sub


    Private Sub tjnumDiscount_Validated(sender As Object, e As System.EventArgs) _
            Handles tjnumDiscount.Validated

        Dim obj As ucTJNumeric = sender

        ' Entering a discount amount clears the percentage, so the amount the user typed stands on
        ' its own.
        tjnumDiscPerc.Value = System.DBNull.Value

    End Sub

    Private Sub tjnumDiscPerc_Validated(sender As Object, e As System.EventArgs) _
            Handles tjnumDiscPerc.Validated

        Dim obj As ucTJNumeric = sender
        '
        If Not obj.ValueIsDbNull Then
            '
            UpdateDiscountAmount()
        End If

    End Sub

End Class
