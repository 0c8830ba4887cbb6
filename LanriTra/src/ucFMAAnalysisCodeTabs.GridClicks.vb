Imports C1.Win.C1FlexGrid

Partial Public Class ucFMAAnalysisCodeTabs
    Inherits System.Windows.Forms.UserControl

#Region "Parameter Variables"


#End Region

    ''' <summary>
    ''' Appends a row at the bottom of the grid and makes it the "+" add row; the caller
    ''' (fgData_Click) turns the previous add row into a data row.
    ''' </summary>
    Private Sub AddNewRow(ByVal sender As C1FlexGrid)

        'add a row to the grid for next entry
        Try

            With sender

                ' While Redraw is False, fgData_RowColChange does nothing, so any row/column
                ' change raised during the add starts no editing.
                .Redraw = False
                .Rows.Add()

                ' Index of the just-added last row; for example, a grid with 1 fixed row and 3
                ' rows before the add gives li = 3.
                Dim li As Integer = .Rows.Count - 1

                'set the style
                Dim sty As CellStyle = .Styles.Item("NewRow")
                Dim cr As CellRange = .GetCellRange(li, 0, li, 0)
                ' Only column 0 of the new row gets the NewRow style, which marks the "+" cell.
                cr.Style = sty

                'set the text
                .Rows(li).Item(0) = "+"
                .Rows(li).UserData = 1 'indicates it's a user generated row (add / delete) so not to be treated the same as
                'some of the app generated rows (e.g. subtotals) which should not be editable.

                'set the cycle and account codes for a rules row so this default data
                'is stored along with any analysis code identifying the rule e.g. PRVS
                If RecordType = mRecordTypes.Rules Then
                    ' Column names must exist in the rules grid, or the assignment throws and the
                    ' error message box is shown.
                    .Rows(li).Item("CYCLE") = mstrCycle
                    .Rows(li).Item("FROM_ACCOUNT") = mstrFromAccount
                    .Rows(li).Item("TO_ACCOUNT") = mstrToAccount
                    .Rows(li).Item("ACCOUNT_OUT") = mstrAccountOut
                    .Rows(li).Item("ACCOUNT_IN") = mstrAccountIn

                    ' The grey range runs from the CYCLE column index to the ACCOUNT_IN column
                    ' index, so it covers every column lying between them in the grid's column
                    ' order.
                    cr = .GetCellRange(li, .Cols("CYCLE").Index, li, .Cols("ACCOUNT_IN").Index)

                    ' StyleNew gives the range its own style, so the grey text does not change the
                    ' shared NewRow style.
                    cr.StyleNew.ForeColor = Color.Gray

                End If

                ' Redraw is set back only on the success path.
                .Redraw = True

            End With

        Catch ex As Exception

            MsgBoxTJ("An error occurred in ""DeleteRows""", , , Title, , , ex)

        End Try

    End Sub

    ''' <summary>
    ''' Reads the cycle and account range of one rules-grid row and passes them out through
    ''' RowChange so the parent screen can amend the rule; with no argument it uses the current row.
    ''' </summary>
    Private Sub AmendRules(Optional ByVal iRow As Integer = -1)

        'amend an existing rule on the rules grid
        Try

            Dim strFromValue As String = ""
            Dim strToValue As String = ""
            Dim strAccountOut As String = ""
            Dim strAccountIn As String = ""

            With fgData(1) 'rules grid

                ' A negative iRow means "use the cursor row"; if the cursor is on a fixed header
                ' row there is no rule to amend, so nothing is raised.
                If iRow < 0 Then
                    If .Row >= .Rows.Fixed Then
                        iRow = .Row
                    Else
                        Exit Sub
                    End If
                End If

                strFromValue = CNullStr(.Rows(iRow).Item("FROM_ACCOUNT"))
                If strFromValue.Length = 0 Then
                    ' An empty FROM_ACCOUNT is replaced by seven nines, "9999999", before being
                    ' passed on; TO_ACCOUNT and the other values are passed as they are, even when
                    ' empty.
                    strFromValue = StrDup(7, "9") 'gives max possible account number
                End If

                strToValue = CNullStr(.Rows(iRow).Item("TO_ACCOUNT"))
                strAccountOut = CNullStr(.Rows(iRow).Item("ACCOUNT_OUT"))
                strAccountIn = CNullStr(.Rows(iRow).Item("ACCOUNT_IN"))

                RaiseEvent RowChange(Me, CNullStr(.Rows(iRow).Item("CYCLE")), CNullStr(.Rows(iRow).Item("CYCLE_NAME")), strFromValue, strToValue, strAccountOut, strAccountIn)
                ' Lets pending window messages, including any UI updates made by the RowChange
                ' handlers, be processed before the reallocation control is switched out of
                ' enquiry mode.
                System.Windows.Forms.Application.DoEvents()

                mParent.ucRealloc2.IsEnquiry = False

            End With

        Catch ex As Exception

            MsgBoxTJ("An error occurred in ""AmendRules""", , , Title, , , ex)

        End Try

    End Sub

    ''' <summary>
    ''' Gives visual feedback for the clickable cells that fgData_Click acts on: the last row (add),
    ''' column 0 of data rows (delete) and column 0 of the last fixed row (delete all or undo).
    ''' </summary>
    Private Sub fgData_MouseMove(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgData_1.MouseMove, fgData_2.MouseMove

        'add new row tooltip, show delete cursor if on deletable row and col0, reset cursor otherwise
        Dim cGrid As C1FlexGrid
        Dim iCol As Integer
        Dim iRow As Integer
        Try

            cGrid = CType(sender, C1FlexGrid)
            iCol = cGrid.MouseCol
            iRow = cGrid.MouseRow

            If Not Me.IsEnquiry Then

                ' The last row is tested first, so the add row shows "Add a Row" even when the
                ' pointer is over its column 0.
                If iRow = cGrid.Rows.Count - 1 Then

                    Me.ToolTip1.SetToolTip(CType(sender, Control), LGS("litAddRow", "Add a Row"))

                    cGrid.Cursor = Cursors.Hand

                ElseIf iCol = 0 And iRow >= 0 Then

                    ' Rows below the fixed rows are data rows; otherwise the pointer is on a
                    ' header row.
                    If iRow >= cGrid.Rows.Fixed Then

                        Me.ToolTip1.SetToolTip(CType(sender, Control), LGS("litDeleteRow", "Delete this Row"))
                        cGrid.Cursor = Cursors.Hand
                    Else

                        ' The label in column 0 of the last fixed row selects the tooltip: "X"
                        ' offers Delete All, any other value offers Undo All Delete.
                        If cGrid.Rows(cGrid.Rows.Fixed - 1).Item(0) = "X" Then
                            Me.ToolTip1.SetToolTip(CType(sender, Control), LGS("litDeleteAll", "Delete All"))

                        Else
                            Me.ToolTip1.SetToolTip(CType(sender, Control), LGS("litUndoDeletes", "Undo All Delete"))

                        End If
                        cGrid.Cursor = Cursors.Hand
                    End If
                Else
                    ToolTip1.RemoveAll()
                    cGrid.Cursor = Cursors.Default
                End If
            Else
                ToolTip1.RemoveAll()
                cGrid.Cursor = Cursors.Default
            End If

            cGrid = Nothing

        Catch ex As Exception
            MsgBoxTJ("An error occurred in ""MouseMove"" on " & sender.name.ToString & ".", , , Title, , , ex)
        End Try

    End Sub

    ''' <summary>
    ''' Handles add, delete and undo in edit mode, toggles drill-down nodes in enquiry mode, then in
    ''' edit mode re-runs fgData_RowColChange so editing starts on the current cell.
    ''' </summary>
    Private Sub fgData_Click(ByVal sender As Object, ByVal e As EventArgs) Handles fgData_1.Click, fgData_2.Click

        ' if the add row then add it otherwise try and undo or delete a row
        Dim cGrid As C1FlexGrid
        Dim iCol As Integer
        Dim iRow As Integer

        Try

            cGrid = CType(sender, C1FlexGrid)
            iCol = cGrid.MouseCol
            iRow = cGrid.MouseRow

            If Me.IsEnquiry = False Then

                If iRow = cGrid.Rows.Count - 1 Then
                    ' iRow still points at the clicked add row; the new "+" row now sits below it,
                    ' so the clicked row becomes the new data row.
                    AddNewRow(CType(sender, C1FlexGrid))

                    'now mark the new row for possible deletion
                    'set the style
                    Dim sty As CellStyle = cGrid.Styles.Item("Delete")
                    ' For example, with 4 rows the click is on row 3, AddNewRow appends row 4 as
                    ' the new add row, and row 3 is given the Delete style and "X" here.
                    Dim cr As CellRange = cGrid.GetCellRange(iRow, 0, iRow, 0)
                    cr.Style = sty

                    'set the text
                    cGrid.Rows(iRow).Item(0) = "X"

                    'start editing just about where user clicked in the add row
                    If RecordType = mRecordTypes.Alloc Then
                        ' The editing column depends on the record type, not on the column the
                        ' user clicked; any other record type keeps the clicked column.
                        iCol = cGrid.Cols.Item("ACCOUNT_NO").Index

                    ElseIf RecordType = mRecordTypes.Realloc Then
                        iCol = cGrid.Cols.Item("CYCLE").Index

                    ElseIf RecordType = mRecordTypes.Rules Then
                        iCol = cGrid.Cols.Item("ANALYSIS_CODE").Index

                    ElseIf RecordType = mRecordTypes.BCU Or RecordType = mRecordTypes.BMU Then
                        iCol = cGrid.Cols.Item("G03U_UNIT").Index
                    End If

                    cGrid.StartEditing(iRow, iCol)

                ElseIf iCol = 0 And iRow >= 0 Then

                    'if it's a user generated row then check if it's for deleting
                    If iRow = cGrid.Rows.Fixed - 1 AndAlso Not cGrid.Rows(cGrid.Rows.Fixed - 1).Item(0) = "X" Then
                        ' A click on the last fixed row's column 0 undoes the deletes when its
                        ' label is not "X"; when it is "X" the header row index is passed to
                        ' DeleteRows.
                        UndoDeletes(sender)

                    Else
                        DeleteRows(CType(sender, C1FlexGrid), iRow, True)

                    End If
                    ' Leaving here skips the trailing call to fgData_RowColChange after a delete
                    ' or undo; after an add the method falls through to that call.
                    Exit Sub
                End If

            Else

                'if this is a drill down row then expand / contract
                If cGrid.Cols.Fixed > 0 Then
                    ' Only column 0 of data rows toggles a node, and only when the grid has fixed
                    ' columns.
                    If iCol = 0 And iRow >= cGrid.Rows.Fixed Then
                        If cGrid.Rows(iRow).IsNode Then
                            cGrid.Rows(iRow).Node.Collapsed = Not cGrid.Rows(iRow).Node.Collapsed
                        End If
                    End If

                End If
            End If

            cGrid = Nothing

            If Me.IsEnquiry = False Then
                fgData_RowColChange(sender, e)
            End If

        Catch ex As Exception
            MsgBoxTJ("An error occurred in ""Click"" on " & sender.name.ToString & ".", , , Title, , , ex)
        End Try

    End Sub

    ''' <summary>
    ''' Acts only for allocation and reallocation records: a node row is expanded or collapsed; on
    ''' the rules grid a plain row is opened for amendment.
    ''' </summary>
    Private Sub fgData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgData_1.DoubleClick, fgData_2.DoubleClick

        'expand / collapse drilldown rows
        'and amend rules if user double clicks on rules grid

        Dim cGrid As C1FlexGrid
        Dim iCol As Integer
        Dim iRow As Integer

        Try

            cGrid = CType(sender, C1FlexGrid)
            iCol = cGrid.MouseCol
            iRow = cGrid.MouseRow

            If RecordType = mRecordTypes.Alloc Or RecordType = mRecordTypes.Realloc Then
                If iRow >= cGrid.Rows.Fixed Then

                    If cGrid.Rows(iRow).IsNode Then
                        cGrid.Rows(iRow).Node.Collapsed = Not cGrid.Rows(iRow).Node.Collapsed
                    Else
                        If sender.Equals(fgData(1)) Then 'rules grid
                            If mblnIsEnquiry And mblnIsEditable Then
                                ' Amendment is offered only when the control is in enquiry mode
                                ' and editing is allowed.
                                AmendRules(iRow)
                            End If
                        End If
                    End If
                End If
            End If

            cGrid = Nothing

        Catch ex As Exception
            MsgBoxTJ("An error occurred in ""DoubleClick"" on " & sender.name.ToString & ".", , , Title, , , ex)
        End Try

    End Sub

    ''' <summary>
    ''' Re-entering a grid runs the same logic as changing cells, so editing resumes on the current
    ''' cell.
    ''' </summary>
    Private Sub fgData_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles fgData_1.GotFocus, fgData_2.GotFocus
        Me.fgData_RowColChange(sender, e)
    End Sub

    ''' <summary>
    ''' Starts editing on the current cell when the grid is redrawing, has a parent, has data rows,
    ''' the row is visible and the column is not column 0; otherwise jumps to ExitTry.
    ''' </summary>
    Private Sub fgData_RowColChange(ByVal sender As Object, ByVal e As EventArgs) Handles fgData_1.RowColChange, fgData_2.RowColChange

        'position focus in edit mode on the first editable cell when user sets the active cell
        'or moves back into this grid
        Dim cGrid As C1FlexGrid
        Dim iRow As Integer
        Dim iCol As Integer
        Try

            cGrid = CType(sender, C1FlexGrid)

            If cGrid.Redraw Then
                If mParent IsNot Nothing Then

                    If cGrid.Rows.Count > cGrid.Rows.Fixed Then
                        If cGrid.Row >= 0 Then
                            ' A height of 0 indicates a hidden row, for example a child of a
                            ' collapsed node, which is not edited.
                            If cGrid.Rows(cGrid.Row).Height <> 0 Then
                                If cGrid.Col > 0 Then

                                    'All columns are fixed at first col
                                    'changed so that but still logically fixed first (zero) row in an unbound grid can
                                    'be not fixed to the left

                                    iRow = cGrid.Row
                                    iCol = cGrid.Col

                                    ' In enquiry mode no cell is edited; only the state of
                                    ' btnRules is updated for reallocation records.
                                    If Me.IsEnquiry Then 'there are times when the sub form is used read only
                                        If RecordType = mRecordTypes.Realloc Then
                                            ' A top-level node row jumps to ExitTry, which
                                            ' disables btnRules; other rows enable it only on the
                                            ' rules grid when editing is allowed.
                                            If cGrid.Rows(iRow).IsNode AndAlso cGrid.Rows(iRow).Node.Level = 0 Then
                                                'if row isn't a sub-level 1 row
                                                GoTo ExitTry
                                            Else
                                                btnRules.Enabled = mblnIsEditable And sender.Equals(fgData(1)) 'rules grid
                                            End If

                                        End If
                                        Exit Sub
                                    End If

                                    ' Key columns (account number, analysis code, cycle) can be
                                    ' edited only on new rows; other columns are edited on any
                                    ' row.
                                    If RecordType = mRecordTypes.Alloc Then
                                        If iCol = cGrid.Cols.Item("ACCOUNT_NO").Index Or iCol = cGrid.Cols.Item("ANALYSIS_CODE").Index Then
                                            If IsNewRow(CType(sender, C1FlexGrid), iRow) Then
                                                cGrid.StartEditing(iRow, iCol)
                                            End If
                                        Else
                                            cGrid.StartEditing(iRow, iCol)
                                        End If


                                    ElseIf RecordType = mRecordTypes.Realloc Then
                                        If iCol = cGrid.Cols.Item("CYCLE").Index Then
                                            If IsNewRow(CType(sender, C1FlexGrid), iRow) Then
                                                cGrid.StartEditing(iRow, iCol)
                                            End If
                                        Else
                                            cGrid.StartEditing(iRow, iCol)
                                        End If

                                    ElseIf RecordType = mRecordTypes.Rules Then
                                        If iCol = cGrid.Cols.Item("ANALYSIS_CODE").Index Then
                                            If IsNewRow(CType(sender, C1FlexGrid), iRow) Then
                                                cGrid.StartEditing(iRow, iCol)
                                            End If
                                        Else
                                            cGrid.StartEditing(iRow, iCol)
                                        End If
                                    ElseIf iCol = cGrid.Cols.Item("G03U_UNIT").Index Then 'BCU's and BMU's
                                        If IsNewRow(CType(sender, C1FlexGrid), iRow) Then
                                            cGrid.StartEditing(iRow, iCol)
                                        End If

                                    ElseIf RecordType = mRecordTypes.BCU Then
                                        ' Beyond the unit column, only BCU grids start editing;
                                        ' BMU grids do not.
                                        cGrid.StartEditing(iRow, iCol)
                                    End If

                                Else
                                    GoTo ExitTry
                                End If
                            Else
                                GoTo ExitTry
                            End If
                        Else
                            GoTo ExitTry
                        End If
                    Else
                        GoTo ExitTry
                    End If
                Else
                    GoTo ExitTry
                End If

            End If

            cGrid = Nothing

        Catch ex As Exception
            MsgBoxTJ("An error occurred in ""RowColChange"" on " & sender.name.ToString & ".", , , Title, , , ex)
        End Try
        ' The normal path leaves here, so ExitTry runs only when a GoTo jumps to it.
        Exit Sub

ExitTry:
        ' Any jump here on a reallocation record disables btnRules, because no editable rule row
        ' is selected.
        If RecordType = mRecordTypes.Realloc Then
            btnRules.Enabled = False
        End If

    End Sub

End Class
