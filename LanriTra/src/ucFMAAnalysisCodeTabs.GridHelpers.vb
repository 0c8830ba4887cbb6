Imports C1.Win.C1FlexGrid

Partial Public Class ucFMAAnalysisCodeTabs
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Only one dimension is filled in, in the order cost centre, then project, then analysis code.
    ''' The other two are passed as empty strings. Any exception is shown to the user and treated as
    ''' not allowed.
    ''' </summary>
    Private Function ValidAllowed(ByRef Msg As String, ByVal AccountNo As String) As Boolean
        Try
            Dim CostCentre As String = ""
            Dim Project As String = ""
            Dim AnalysisCode As String = ""
            If IsCostCentre Then
                CostCentre = mParent.tjtxtCostCentre.Text
            ElseIf IsProject Then
                Project = mParent.tjtxtProject.Text
            ElseIf IsACode Then
                AnalysisCode = mParent.tjtxtACode.Text
            End If
            ' Msg is set only when the combination is refused. On success the caller's Msg is left
            ' as it was.
            If IsCombinationAllowed(mParent.FMACompany, AccountNo, Project, CostCentre, AnalysisCode) = False Then
                Msg = LGS("W51-NOT-ALLOWED", "Not allowed (T.89)")
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            MsgBoxTJ("An error occurred in ""ValidAllowed""", , , Title,,, ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks an account against the opposite rule type. For an allocation it looks in the
    ''' reallocation grid, and for a reallocation it looks in the allocation grid. Msg receives the
    ''' reason for the first conflict found.
    ''' </summary>
    Private Function ValidAccount(ByRef Msg As String, ByVal AccountNo As String, Optional ByVal AccountNo2 As String = "") As Boolean
        Try
            ' With a new empty grid as the default, a record type that is neither Alloc nor
            ' Realloc scans no rows and returns True.
            Dim fg As New C1FlexGrid
            'Check Reallocations for the Account
            If RecordType = mRecordTypes.Alloc Then
                ' The other control is refreshed before its grid is read, so the check runs
                ' against its current data rather than whatever it last loaded.
                mParent.ucRealloc.RefreshData()
                fg = mParent.ucRealloc.fgData(1)
            ElseIf RecordType = mRecordTypes.Realloc Then
                mParent.ucAlloc.RefreshData()
                fg = mParent.ucAlloc.fgData(1)
            End If
            With fg
                Dim RowN As Integer
                ' The last grid row is never scanned. An empty grid returns True even when the
                ' account is blank.
                For RowN = .Rows.Fixed To .Rows.Count - 2
                    If Not .Rows(RowN).IsNode Then 'Ignore total rows if exist
                        If RecordType = mRecordTypes.Alloc Then
                            ' A blank account means all accounts. It conflicts with any data row
                            ' in the other grid.
                            If AccountNo.Length = 0 Then
                                Msg = LGS("W51-REALLOC-FOUND", "Reallocation found for this account")
                                Return False
                            End If
                            If CNullStr(.Rows(RowN).Item("FROM_ACCOUNT")).Length = 0 Then 'All Accts
                                Msg = LGS("W51-REALLOC-ALL-FOUND", "Reallocation rules found for ALL accounts")
                                Return False
                            End If
                            ' Accounts are compared as strings, not numbers. For example, 4500
                            ' falls inside a reallocation from 4000 to 4999, but 900 also counts
                            ' as being inside 10000 to 99999, because strings compare character by
                            ' character.
                            If AccountNo >= CNullStr(.Rows(RowN).Item("FROM_ACCOUNT")) AndAlso _
                            AccountNo <= CNullStr(.Rows(RowN).Item("TO_ACCOUNT")) Then
                                Msg = LGS("W51-REALLOC-FOUND", "Reallocation found for this account")
                                Return False
                            End If
                        ElseIf RecordType = mRecordTypes.Realloc Then
                            If AccountNo.Length = 0 Then
                                Msg = LGS("W59-ALLOCATE-ACC", "Allocations exist for this account")
                                Return False
                            End If
                            If CNullStr(.Rows(RowN).Item("ACCOUNT_NO")).Length = 0 Then 'All Accts
                                Msg = LGS("W59-ALLOCATE-ACC", "Allocations exist for this account")
                                Return False
                            End If
                            ' Here AccountNo to AccountNo2 is a range. A range of 4000 to 4999
                            ' fails if any allocation row has account 4500. If AccountNo2 is
                            ' omitted, it is empty and no row matches this test.
                            If AccountNo <= CNullStr(.Rows(RowN).Item("ACCOUNT_NO")) AndAlso _
                            AccountNo2 >= CNullStr(.Rows(RowN).Item("ACCOUNT_NO")) Then
                                Msg = LGS("W59-ALLOCATE-RNG", "Allocations exist for one or more accounts within this range")
                                Return False
                            End If
                        End If
                    End If
                Next
            End With
            Return True
        Catch ex As Exception
            MsgBoxTJ("An error occurred in ""ValidAccount""", , , Title,,, ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks that the range on the given row of the first grid does not overlap any other
    ''' undeleted row's range there. Same string comparison as ValidAccount.
    ''' </summary>
    Private Function ValidRange(ByRef Msg As String, ByVal Row As Integer) As Boolean
        Try
            With fgData(1)
                For i As Integer = .Rows.Fixed To .Rows.Count - 2
                    If Not IsDeleted(fgData(1), i) Then
                        If i <> Row Then 'Don't check validity of it-self!
                            ' Standard interval-overlap test. 100–199 against 150–250 gives
                            ' 100<=250 and 199>=150, so there is an overlap. 100–199 against
                            ' 200–299 fails the second test, so they are accepted.
                            If CNullStr(.Rows(Row).Item("FROM_ACCOUNT")) <= CNullStr(.Rows(i).Item("TO_ACCOUNT")) _
                            AndAlso CNullStr(.Rows(Row).Item("TO_ACCOUNT")) >= CNullStr(.Rows(i).Item("FROM_ACCOUNT")) Then
                                Msg = LGS("W59-DUP-RANGE", "Account already in an existing range")
                                Return False
                            End If
                        End If
                    End If
                Next
            End With
            Return True
        Catch ex As Exception
            MsgBoxTJ("An error occurred in ""ValidAllowed""", , , Title,,, ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sums a column over the undeleted rows of the first grid. When AccountNo is Nothing, every
    ''' row is included. An empty string is different from Nothing: it matches only rows whose
    ''' trimmed ACCOUNT_NO is blank. Any exception returns 0.
    ''' </summary>
    Private Function GetTotal(ByVal ColName As String, Optional ByVal AccountNo As String = Nothing) As Decimal
        Try
            Dim Included As Boolean = False
            GetTotal = 0
            With fgData(1)
                For i As Integer = .Rows.Fixed To .Rows.Count - 2
                    If Not IsDeleted(fgData(1), i) Then
                        If AccountNo IsNot Nothing Then 'Totals by Account number
                            If .Rows(i).Item("ACCOUNT_NO").ToString.Trim = AccountNo.Trim Then
                                Included = True
                            Else
                                Included = False
                            End If
                        Else 'Totals for all data in this grid
                            Included = True
                        End If
                        If Included Then
                            ' Non-numeric cells are skipped rather than failing. For example,
                            ' cells 25, 75 and "abc", plus a deleted row holding 10, total 100.
                            If IsNumericTJ(.Rows(i).Item(ColName)) Then
                                GetTotal += CDec(.Rows(i).Item(ColName).ToString)
                            End If
                        End If
                    End If
                Next
            End With
        Catch ex As Exception
            MsgBoxTJ("An error occurred in ""GetTotal""", , , Title,,, ex)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' True if any undeleted row in any of the grids, from 1 to Grids, has this cycle. Both sides
    ''' are trimmed before comparing.
    ''' </summary>
    Private Function GetCycle(ByVal Cycle As String) As Boolean
        Try
            For g As Integer = 1 To Grids
                With fgData(g)
                    For i As Integer = .Rows.Fixed To .Rows.Count - 2
                        If Not IsDeleted(fgData(g), i) Then
                            If .Rows(i).Item("CYCLE").ToString.Trim = Cycle.Trim Then
                                Return True
                            End If
                        End If
                    Next
                End With
            Next
            Return False
        Catch ex As Exception
            MsgBoxTJ("An error occurred in ""GetCycle""", , , Title,,, ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reports unsaved edits across all grids. A row counts as changed when its UserData is greater
    ''' than zero. On an exception it reports no changes.
    ''' </summary>
    Public Function DataChanged() As Boolean
        Try
            DataChanged = False
            For g As Integer = 1 To Grids
                With fgData(g)
                    For row As Integer = .Rows.Fixed To .Rows.Count - 2
                        If .Rows(row).UserData > 0 Then
                            Return True
                        End If
                    Next
                End With
            Next
        Catch ex As Exception
            MsgBoxTJ("An error occurred in ""DataChanged""", , , Title,,, ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Key handler that moves to the next or previous editable cell, working row by row. When it
    ''' runs off the grid, focus goes to the Cancel button (backward) or the Save button (forward).
    ''' </summary>
    Private Sub TabToNextCell(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        With CType(sender, C1FlexGrid)
            If .Row >= .Rows.Fixed Then 'Not on the header
                Dim StartCol As Integer = .Col
                If e.Shift Then 'Going back one cell
                    ' Backward scan. It starts on the current row at the column left of the
                    ' current one, then continues on earlier rows, stopping at the first data row.
                    For x As Integer = .Row To .Rows.Fixed Step -1
                        If StartCol > 0 Then
                            For y As Integer = StartCol - 1 To 0 Step -1
                                If CellIsEditable(sender, x, y) Then
                                    .Select(x, y)
                                    Exit Sub
                                End If
                            Next
                        End If
                        ' Every earlier row is scanned from its last column, because the inner
                        ' loop starts at Cols.Count - 1.
                        StartCol = .Cols.Count
                    Next
                    btnCancel.Focus()
                    Exit Sub
                Else
                    ' Forward scan. It starts just after the current column and continues through
                    ' every later row, including the last one.
                    For x As Integer = .Row To .Rows.Count - 1
                        For y As Integer = StartCol + 1 To .Cols.Count - 1
                            If CellIsEditable(sender, x, y) Then
                                .Select(x, y)
                                If .Row = x And .Col = y Then 'Make sure the cell is not one to be skipped.
                                    Exit Sub
                                End If
                            End If
                        Next

                        ' Later rows start at column 0. For example, from row 3, column 5, it
                        ' checks columns 6 onwards on row 3, then row 4 from column 0.
                        StartCol = -1
                    Next
                End If
            End If
        End With
        btnSave.Focus()
    End Sub

    ''' <summary>
    ''' The cells that are always editable (percentages, account ranges) are locked on a row marked
    ''' deleted (negative sequence) until it is restored.
    ''' </summary>
    Private Function CurrentCellNotEditable(ByVal sender As C1FlexGrid, ByVal Row As Integer) As Boolean
        Return IsDeleted(sender, Row)
    End Function

    ''' <summary>
    ''' Decides which cells Tab may stop on. Identifying columns, such as account, analysis code,
    ''' cycle and unit, are editable only on new rows. The percent and account-range columns listed
    ''' are always editable. Every other column returns False.
    ''' </summary>
    Private Function CellIsEditable(ByVal sender As System.Object, ByVal Row As Integer, ByVal Col As Integer) As Boolean
        With CType(sender, C1FlexGrid)
            Select Case RecordType
                Case mRecordTypes.Alloc
                    Select Case Col
                        Case .Cols("ACCOUNT_NO").Index, .Cols("ANALYSIS_CODE").Index
                            Return IsNewRow(sender, Row)
                        Case .Cols("TO_PERCENT").Index
                            Return True
                    End Select
                Case mRecordTypes.Realloc And sender.Equals(fgData(1))
                    Select Case Col
                        Case .Cols("CYCLE").Index
                            Return IsNewRow(sender, Row)
                        Case .Cols("FROM_ACCOUNT").Index, .Cols("TO_ACCOUNT").Index, .Cols("ACCOUNT_OUT").Index, .Cols("ACCOUNT_IN").Index
                            Return True
                    End Select
                Case mRecordTypes.Realloc And sender.Equals(fgData(2))
                    Select Case Col
                        Case .Cols("CYCLE").Index
                            Return IsNewRow(sender, Row)
                        Case .Cols("ANALYSIS_CODE").Index
                            Return True
                    End Select
                Case mRecordTypes.Rules
                    Select Case Col
                        Case .Cols("ANALYSIS_CODE").Index
                            Return IsNewRow(sender, Row)
                        Case .Cols("REAL_PERCENT").Index
                            Return True
                    End Select
                Case mRecordTypes.BMU
                    Select Case Col
                        Case .Cols("G03U_UNIT").Index
                            Return IsNewRow(sender, Row)
                    End Select
                Case mRecordTypes.BCU
                    Select Case Col
                        Case .Cols("G03U_UNIT").Index
                            Return IsNewRow(sender, Row)
                        Case .Cols("PERCENT_TY").Index, .Cols("PERCENT_LY").Index, .Cols("PERCENT_PY").Index
                            Return True
                    End Select
            End Select
        End With
        Return False
    End Function

    ''' <summary>
    ''' Marks one row, or every row, as deleted (Deleted True) or restores it (Deleted False).
    ''' Afterwards the header cell in column 0 is switched to match.
    ''' </summary>
    Private Sub DeleteRows(ByVal sender As C1FlexGrid, ByVal Row As Integer, ByVal Deleted As Boolean)
        Try
            With sender
                Dim StartRow As Integer
                Dim EndRow As Integer
                'Ask user a confirmation question is required.
                If Row = .Rows.Fixed - 1 Or Row = 0 Then 'Deleted as ALL lines - 28.05.08  OR the select all header
                    If .Rows.Count = .Rows.Fixed Then 'Nothing to delete
                        Exit Sub
                    End If
                    If Deleted Then
                        ' In WinForms, 256 is MessageBoxDefaultButton.Button2, so No is the
                        ' default answer.
                        If MsgBoxTJ(LGS("litDeleteAll", "Delete All"), MessageBoxButtons.YesNo + MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Title) = Windows.Forms.DialogResult.No Then
                            Exit Sub
                        End If
                    End If
                    StartRow = .Rows.Fixed
                    EndRow = .Rows.Count - 2
                Else
                    If Deleted AndAlso Not IsDeleted(sender, Row) Then
                        Dim Msg As String = LGS("litDeleteRow", "Delete this Row")
                        Dim Lvl As MessageBoxButtons = MessageBoxButtons.YesNo
                        ' Unsaved new rows default to Yes. Rows that already exist default to No.
                        If Not IsNewRow(sender, Row) Then Lvl += MessageBoxDefaultButton.Button2
                        If MsgBoxTJ(Msg, Lvl, MessageBoxIcon.Exclamation, Title) = Windows.Forms.DialogResult.No Then
                            Exit Sub
                        End If
                    End If
                    StartRow = Row
                    EndRow = Row
                End If
                ' Rows are processed from the bottom up, so removing a row does not shift the
                ' indexes of rows still to be visited.
                For y As Integer = EndRow To StartRow Step -1
                    If Deleted Then
                        ' New rows are removed outright. Existing rows are kept but hidden, and
                        ' their ORDAT_SEQUENCE sign is flipped.
                        If IsNewRow(sender, y) Then
                            .Select(y, 0)
                            .Rows.Remove(y)
                            .Select(y, 0)
                        Else
                            ' Without this IsDeleted guard, deleting an already deleted row would
                            ' negate the sequence again and flip it back.
                            If Not IsDeleted(sender, y) Then
                                .Rows(y).Height = 0
                                .Rows(y).Item("ORDAT_SEQUENCE") = CInt(.Rows(y).Item("ORDAT_SEQUENCE")) * -1
                            End If
                        End If
                    Else
                        If IsDeleted(sender, y) Then
                            ' Restoring reverses the deletion: the row height is set back to 28
                            ' and the sequence is negated a second time.
                            .Rows(y).Height = 28
                            .Rows(y).Item("ORDAT_SEQUENCE") = CInt(.Rows(y).Item("ORDAT_SEQUENCE")) * -1
                        End If
                    End If
                Next
                ' After deleting, the header cell gets the Undo style with "O". After restoring,
                ' it gets the Delete style with "X". This runs even if no row changed.
                If Deleted Then
                    Dim TempStyle As CellStyle = .Styles("Undo")
                    Dim TempRange As CellRange = .GetCellRange(.Rows.Fixed - 1, 0, .Rows.Fixed - 1, 0)
                    TempRange.Style = TempStyle
                    .Rows(.Rows.Fixed - 1).Item(0) = "O"
                Else
                    Dim TempStyle As CellStyle = .Styles("Delete")
                    Dim TempRange As CellRange = .GetCellRange(.Rows.Fixed - 1, 0, .Rows.Fixed - 1, 0)
                    TempRange.Style = TempStyle
                    .Rows(.Rows.Fixed - 1).Item(0) = "X"
                End If
            End With
        Catch ex As Exception
            MsgBoxTJ("An error occurred in ""DeleteRows""", , , Title,,, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Restores every row of the grid without asking, because Row 0 selects all rows and Deleted is
    ''' False.
    ''' </summary>
    Private Sub UndoDeletes(ByVal sender As Object)
        Try
            DeleteRows(sender, 0, False)
        Catch ex As Exception
            MsgBoxTJ("An error occurred in ""UndoDeletes""", , , Title,,, ex)
        End Try
    End Sub
End Class
