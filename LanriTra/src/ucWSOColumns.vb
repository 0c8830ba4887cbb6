Imports LanriTra.modVB6

''' <summary>
''' One list panel of the worksheet setup screen, used in two modes chosen by Initialise: the
''' available data items list or the worksheet columns list. Two instances cooperate through the
''' shared parent: the owner's tjfgColumns(0) is the available list and tjfgColumns(1) the worksheet
''' list, and every move, drag and drop calls across to the other instance. Each data row keeps its
''' item index in Rows(n).UserData and a fixed flag in the hidden column 1.
''' </summary>
Public Class ucWSOColumns

    Private Enum MouseUpDownDrag
        MouseUp
        MouseDown
        MouseDrag
    End Enum

    ''' <summary>
    ''' Values match the grid's column use: column 0 holds the item text and column 1 holds the
    ''' fixed flag.
    ''' </summary>
    Public Enum mCols
        DataItem
        Fixed
    End Enum

    Private mMouse As MouseUpDownDrag
    ''' <summary>
    ''' The owning screen holds the state both panels share: drag source and item, insert position,
    ''' profile changed flag, the item table mItems and the column list mCols.
    ''' </summary>
    Private mParent As ucFMAWSO
    Private mblnWorksheetColumns As Boolean = False

    Public Event Drag(ByVal Action As Integer)

    ''' <summary>
    ''' Must run before any other member, because nearly all of them dereference mParent and branch
    ''' on mblnWorksheetColumns. Parent is converted to ucFMAWSO on assignment. The mode decides the
    ''' header text, which menu items and arrow buttons exist, and the wording of the all-items
    ''' command.
    ''' </summary>
    Friend Sub Initialise(ByVal Parent As Object, ByVal WorksheetColumns As Boolean)

        Me.mParent = Parent
        Me.mblnWorksheetColumns = WorksheetColumns

        With c1FlexGrid

            .Rows(0).Height = 28

            If mblnWorksheetColumns Then

                .Rows(0)(0) = LGS("litWorksheetColumns", "Worksheet Columns")
                mnuMoveToWorksheet.Visible = False
                tjlnGridLineLeft.Visible = True

                btnMoveLeft.BringToFront()
                btnMoveLeft.Visible = True
                btnMoveUp.BringToFront()
                btnMoveUp.Visible = True
                btnMoveDown.BringToFront()
                btnMoveDown.Visible = True

            Else

                .Rows(0)(0) = LGS("litAvailData", "Available Data Items")
                sepMove.Visible = False
                mnuMoveUp.Visible = False
                mnuMoveDown.Visible = False
                mnuRemoveFromWorksheet.Visible = False

                btnMoveRight.BringToFront()
                btnMoveRight.Visible = True

            End If

            ' Column 1 only stores the fixed flag written by AddItem and read by
            ' mnuRemoveFromWorksheet_Click, so it is never shown.
            .Cols(1).Visible = False

        End With

        mnuRemoveFromWorksheet.Text = LGS("litRemoveFromWorksheet", "Remove from Worksheet")
        mnuMoveToWorksheet.Text = LGS("litMoveToWorksheet", "Move to Worksheet")
        mnuCopyTo.Text = LGS("litCopyTo", "Copy To")
        mnuCopyTo_1.Text = Replace(LGS("litInclRecords", "Include records which have:"), ":", "")
        mnuCopyTo_2.Text = Replace(LGS("litExclRecords", "Exclude records which have:"), ":", "")
        mnuCopyTo_3.Text = LGS("litRowSequence", "Row Sequence Keys")

        If mblnWorksheetColumns Then
            mnuSelectAll.Text = LGS("litRemoveAll", "Remove all from Worksheet")
        Else
            mnuSelectAll.Text = LGS("litMoveAll", "Move all to Worksheet")
        End If

        mnuMoveUp.Text = LGS("litMoveUp", "Move Up")
        mnuMoveDown.Text = LGS("litMoveDown", "Move Down")

        With ToolTip

            .SetToolTip(btnMoveRight, mnuMoveToWorksheet.Text)
            .SetToolTip(btnMoveLeft, mnuRemoveFromWorksheet.Text)
            .SetToolTip(btnMoveUp, mnuMoveUp.Text)
            .SetToolTip(btnMoveDown, mnuMoveDown.Text)

        End With

        ' Balance worksheets hide the whole profile group, including its separator.
        If mParent.ForBalances Then

            sepSaveProfile.Visible = False
            mnuSaveProfile.Visible = False
            mnuSaveProfileAs.Visible = False

        Else

            mnuSaveProfile.Text = LGS("litSaveProfile", "Save Profile")
            mnuSaveProfileAs.Text = LGS("litSaveProfileAs", "Save Profile As", TextSuffixes.tsEllipsis)

        End If

    End Sub

    ''' <summary>
    ''' Drops every data row but keeps the header, clears the current row and disables all arrow
    ''' buttons until AddItem adds rows again.
    ''' </summary>
    Friend Sub Clear()

        With c1FlexGrid
            .Rows.Count = .Rows.Fixed
            .Row = -1
        End With

        btnMoveRight.Enabled = False
        btnMoveLeft.Enabled = False
        btnMoveUp.Enabled = False
        btnMoveDown.Enabled = False

    End Sub

    ''' <summary>
    ''' The insert position is chosen in three ways. With Insert the row goes before the first row
    ''' whose UserData is larger, so an ascending list stays ascending: adding 5 to rows 2, 4, 7
    ''' puts it before 7. Otherwise a positive parent InsertRow, set by a drop, gives the position
    ''' and is then advanced so several dropped items land one after another. Otherwise the row is
    ''' appended. An index of 0 means append, since row 0 is the header.
    ''' </summary>
    Friend Sub AddItem(ByVal Text As String, ByVal UserData As Integer, Optional Insert As Boolean = False, Optional ByVal Fixed As Integer = 0)
        Dim intIns As Integer = 0
        ' Insert column as determined by UserData
        With c1FlexGrid

            If Insert Then
                For intRow As Integer = .Rows.Fixed To .Rows.Count - 1
                    If .Rows(intRow).UserData > UserData Then
                        intIns = intRow
                        Exit For
                    End If
                Next
            ElseIf mParent.InsertRow > 0 Then
                intIns = mParent.InsertRow
                mParent.InsertRow += 1
            End If

            If intIns > 0 Then
                .AddItem(Text, intIns)
            Else
                .AddItem(Text)
                intIns = .Rows.Count - 1
            End If
            .Rows(intIns).Item(1) = Fixed
            .Rows(intIns).UserData = UserData
            .Row = -1

            ' Default sort keys are added only for plain adds into the worksheet list, not for
            ' ordered inserts.
            If mblnWorksheetColumns And (Not Insert) Then
                Call SetDefaultSort(intIns)
            End If

            ' Up and down only make sense with at least two data rows: a header plus two rows
            ' gives a count of 3, which passes.
            If .Rows.Count > .Rows.Fixed + 1 Then

                btnMoveUp.Enabled = True
                btnMoveDown.Enabled = True

            End If

            btnMoveRight.Enabled = True
            btnMoveLeft.Enabled = True

        End With

    End Sub

    ''' <summary>
    ''' Looks up the row's item in the parent's mItems by its UserData. Company and year are always
    ''' added to the sort list. The other listed fields are added only when the index is 6 or less
    ''' or the screen is for balances. For example, index 8 with field ACCOUNT_NUMBER on a
    ''' non-balance screen adds nothing.
    ''' </summary>
    Private Sub SetDefaultSort(ByVal Row As Integer)
        Dim intCol As Integer = c1FlexGrid.Rows(Row).UserData
        Select Case mParent.mItems(intCol).Field
            Case "COMPANY_NUMBER", "FINANCIAL_YEAR"
                mParent.tjfgSort.AddItem(mParent.mItems(intCol).Text, intCol, False)
            Case "LEDGER_NUMBER", "ACCOUNT_NUMBER", "REPORTING_LINE", "BUDGET_NUMBER", "PROJECT_CODE", "COST_CENTRE", "A_CODE", "FIXED_ASSETS_LEDGER"
                If intCol <= 6 Or mParent.ForBalances Then
                    mParent.tjfgSort.AddItem(mParent.mItems(intCol).Text, intCol, False)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Removes only the first row carrying this UserData; no match leaves the grid unchanged.
    ''' </summary>
    Friend Sub RemoveItem(ByVal UserData As Integer)

        With c1FlexGrid
            For intRow As Integer = .Rows.Fixed To .Rows.Count - 1
                If .Rows(intRow).UserData = UserData Then
                    .RemoveItem(intRow)
                    Exit For
                End If
            Next
        End With

    End Sub

    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' The grid is one pixel narrower than the panel so the right edge line set below stays
        ' visible.
        c1FlexGrid.SetBounds(0, 0, Me.DisplayRectangle.Width - 1, Me.DisplayRectangle.Height)

        If mblnWorksheetColumns Then
            tjlnGridLineLeft.SetBounds(0, 0, tjlnGridLineLeft.Width, Me.DisplayRectangle.Height)
        End If

        tjlnGridLineRight.SetBounds(Me.DisplayRectangle.Width - 1, 0, tjlnGridLineRight.Width, Me.DisplayRectangle.Height)


    End Sub

    ''' <summary>
    ''' Clears the drop indicator when a drag leaves without dropping.
    ''' </summary>
    Private Sub c1FlexGrid_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1FlexGrid.DragLeave
        DragOverRow()
    End Sub

    ''' <summary>
    ''' Friend because the move handlers call it on both panels after rows change, since the row
    ''' count can change the grid's display width. Column 0 fills the width. The buttons line up
    ''' from the right of the header: down 24 pixels in, up just left of it, left 5 pixels further.
    ''' The right button reuses the down button's place, as only one of them is shown in each mode.
    ''' </summary>
    Friend Sub c1FlexGrid_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1FlexGrid.Resize

        With c1FlexGrid

            .Cols(0).Width = .DisplayRectangle.Width

            btnMoveDown.SetBounds(.Left + .Width - btnMoveDown.Width - 24, .Top + 1, btnMoveDown.Width, btnMoveDown.Height)
            btnMoveUp.SetBounds(btnMoveDown.Left - btnMoveUp.Width - 1, .Top + 1, btnMoveUp.Width, btnMoveUp.Height)
            btnMoveLeft.SetBounds(btnMoveUp.Left - btnMoveLeft.Width - 5, .Top + 1, btnMoveLeft.Width, btnMoveLeft.Height)
            btnMoveRight.SetBounds(btnMoveDown.Left, btnMoveDown.Top, btnMoveRight.Width, btnMoveRight.Height)

        End With

    End Sub

    Private Sub c1FlexGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c1FlexGrid.KeyDown

        If e.KeyCode = Keys.Delete Then

            If mblnWorksheetColumns Then
                Call mnuRemoveFromWorksheet_Click(Me, Nothing)
            End If

        ElseIf e.Control And e.KeyCode = Keys.A Then

            Call mnuSelectAll_Click(Me, Nothing)

        End If

    End Sub

    ''' <summary>
    ''' Any move with the left button down over a current row starts a drag. The worksheet list
    ''' first selects just the row under the pointer, so one row is dragged. The available list
    ''' drags its whole selection. The source panel name and item are stored on the parent so the
    ''' target panel can tell where the drag came from.
    ''' </summary>
    Private Sub c1FlexGrid_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles c1FlexGrid.MouseMove

        With c1FlexGrid

            If .Row >= .Rows.Fixed Then
                If e.Button = Windows.Forms.MouseButtons.Left Then

                    If mblnWorksheetColumns Then
                        Dim intRow As Integer = .HitTest(e.X, e.Y).Row
                        If intRow < .Rows.Fixed Then Exit Sub
                        .Select(intRow, 0)
                    End If

                    mParent.DragGrid = Me.Name
                    mParent.DragItem = .Rows(.Row).UserData
                    .DoDragDrop(.Selection, DragDropEffects.Move)

                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' And binds tighter than Or, so three cases are accepted: a reorder within the worksheet list,
    ''' a drop from the available list into the worksheet list, and a drop from the worksheet list
    ''' into the available list. The sources are matched by the control names tjfgColumns_0 and
    ''' tjfgColumns_1.
    ''' </summary>
    Private Sub c1FlexGrid_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles c1FlexGrid.DragDrop

        With c1FlexGrid

            If mParent.DragGrid = Me.Name And mblnWorksheetColumns Or mParent.DragGrid = "tjfgColumns_0" And mblnWorksheetColumns Or mParent.DragGrid = "tjfgColumns_1" And (Not mblnWorksheetColumns) Then

                Dim pt As Point

                pt = .PointToClient(New Point(e.X, e.Y))

                Dim intRow As Integer = .HitTest(pt.X, pt.Y).Row

                ' A drop on the header counts as a drop before the first data row.
                If intRow >= 0 And intRow < .Rows.Fixed Then
                    intRow = 1
                End If

                If mParent.DragGrid = Me.Name Then

                    If .Row < .Rows.Fixed Then Exit Sub

                    Dim intRowC1 As Integer
                    intRowC1 = .Row
                    ' Clears any multi-row selection but keeps the current row, so only that row
                    ' is moved.
                    .Select(Nothing)
                    .Row = intRowC1

                    ' Below the last row the hit test gives -1, which means move to the end. When
                    ' the target is below the source, one is taken off because the source row
                    ' leaves its slot. Dragging row 2 onto row 5 moves it to index 4, between old
                    ' rows 4 and 5, where the indicator line was drawn.
                    If intRow < 0 Then
                        intRow = .Rows.Count - 1
                    ElseIf intRow > .Row Then
                        intRow -= 1
                    End If

                    .Rows(.Row).Move(intRow)

                    System.Windows.Forms.Application.DoEvents()

                    .Row = intRow

                    mParent.ProfileChanged = True

                ElseIf mParent.DragGrid = "tjfgColumns_0" Then

                    ' The drop row becomes the insert position for the available panel's move
                    ' handler, whose AddItem calls back into this panel. A header or empty-area
                    ' drop gives 1 or -1, so -1 falls back to appending. The value is reset to 0
                    ' afterwards so later adds append again.
                    mParent.InsertRow = intRow
                    Call mParent.tjfgColumns(0).mnuMoveToWorksheet_Click(Me, Nothing)
                    System.Windows.Forms.Application.DoEvents()
                    mParent.InsertRow = 0


                ElseIf mParent.DragGrid = "tjfgColumns_1" Then

                    ' Items sent back to the available list are inserted in item order, not at the
                    ' drop position.
                    mParent.tjfgColumns(1).mnuRemoveFromWorksheet_Click(Me, Nothing)

                End If

                Call DragOverRow()

            End If

        End With

    End Sub

    ''' <summary>
    ''' The effect is set to None first so every source not listed is refused.
    ''' </summary>
    Private Sub c1FlexGrid_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles c1FlexGrid.DragOver

        e.Effect = DragDropEffects.None

        If mParent.DragGrid = Me.Name And mblnWorksheetColumns Or mParent.DragGrid = "tjfgColumns_0" And mblnWorksheetColumns Or mParent.DragGrid = "tjfgColumns_1" And (Not mblnWorksheetColumns) Then

            e.Effect = DragDropEffects.Move

            If mblnWorksheetColumns Then

                With c1FlexGrid

                    Dim pt As Point

                    pt = .PointToClient(New Point(e.X, e.Y))

                    Dim intRow As Integer = .HitTest(pt.X, pt.Y).Row

                    ' Below the last row the position becomes the row count, so the line is drawn
                    ' under the last row.
                    If intRow = -1 Then intRow = .Rows.Count
                    Call DragOverRow(intRow)

                End With

            Else
                ' The available list has no indicator of its own, so it clears the worksheet
                ' list's indicator when a drag from there passes over it.
                If mParent.DragGrid = mParent.tjfgColumns(1).Name Then
                    mParent.tjfgColumns(1).DragOverRow()
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Draws the drop indicator: every data cell gets the plain style, and row Row - 1 gets a
    ''' 2-pixel highlight border. The plain style uses the control colour as its border so borders
    ''' stay the same size. Called with no argument, Row - 1 is -2, which matches no row, so all
    ''' indicators are cleared. The available list ignores the call.
    ''' </summary>
    Public Sub DragOverRow(Optional ByVal Row As Integer = -1)
        If mblnWorksheetColumns Then

            With c1FlexGrid
                Dim styMouseOverRow(1) As C1.Win.C1FlexGrid.CellStyle

                styMouseOverRow(0) = .Styles.Add("offRow")
                styMouseOverRow(0).Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
                styMouseOverRow(0).Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Both
                styMouseOverRow(0).Border.Color = System.Drawing.SystemColors.Control
                styMouseOverRow(0).Border.Width = 1

                styMouseOverRow(1) = .Styles.Add("onRow")
                styMouseOverRow(1).Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
                styMouseOverRow(1).Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Horizontal
                styMouseOverRow(1).Border.Color = System.Drawing.SystemColors.Highlight
                styMouseOverRow(1).Border.Width = 2

                For intRow As Integer = .Rows.Fixed To .Rows.Count - 1
                    For intCol As Integer = 0 To .Cols.Count - 1
                        If intRow = Row - 1 Then
                            .SetCellStyle(intRow, intCol, styMouseOverRow(1))
                        Else
                            .SetCellStyle(intRow, intCol, styMouseOverRow(0))
                        End If
                    Next
                Next

            End With

        End If
    End Sub

    Private Sub c1FlexGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1FlexGrid.DoubleClick

        With c1FlexGrid
            ' Double-clicking a data row moves it to the worksheet only from the available list.
            If .Row >= .Rows.Fixed Then
                If Not mblnWorksheetColumns Then
                    Call mnuMoveToWorksheet_Click(Me, Nothing)
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' An empty list fails with no message. On balance screens the update grid's required-field
    ''' list is reset with an empty name, then every worksheet column's field is registered and
    ''' checked, and a failure is shown with its message. Then the include filters (1) and the
    ''' exclude filters (0) are checked in turn. A filter row whose item is not a worksheet column
    ''' fails if it is a range, or, on balance screens, if its index is above 1. The first failing
    ''' row stops the check.
    ''' </summary>
    Friend Function IsValid() As Boolean

        Dim strTitle As String = ""
        Dim strMsg As String = ""
        Dim intItem As Integer = 0

        With c1FlexGrid
            strTitle = mParent.Title & " - " & .Rows(0).Item(0)
            If .Rows.Fixed = .Rows.Count Then Return False
            If mParent.ForBalances Then

                mParent.tjfgUpdate.RequiredField("")

                For intRow As Integer = .Rows.Fixed To .Rows.Count - 1

                    intItem = .Rows(intRow).UserData
                    mParent.tjfgUpdate.RequiredField(mParent.mItems(intItem).Field)

                Next

                If Not mParent.tjfgUpdate.RequiredFields(strMsg) Then

                    Call modAppPublic.MsgBoxTJ(strMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, strTitle)
                    Return False

                End If

            End If

        End With
        '#528 - must validate all 3 grids before throwing a message
        For grid As Integer = 1 To 0 Step -1
            With mParent.tjfgFilters(grid)
                For intRow As Integer = .RowsFixed To .RowsCount - 1

                    intItem = .UserData(intRow)

                    If (Not IsColumn(intItem)) And (.IsRange(intRow) Or (intItem > 1 And mParent.ForBalances)) Then
                        strMsg = LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, mParent.mItems(intItem).Text)

                        Call modAppPublic.MsgBoxTJ(strMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, strTitle)
                        Return False

                    End If

                Next
            End With
        Next
        Return True

    End Function

    ''' <summary>
    ''' Nothing converts to False for a Boolean return, so no match gives False.
    ''' </summary>
    Friend Function IsColumn(ByVal UserData As Integer) As Boolean

        With c1FlexGrid
            For intRow As Integer = .Rows.Fixed To .Rows.Count - 1
                If .Rows(intRow).UserData = UserData Then Return True
            Next
        End With

        Return Nothing

    End Function

    ''' <summary>
    ''' Rebuilds the parent's mCols from scratch in the on-screen order, growing the array by one
    ''' for each data row. The ReDim to -1 leaves an empty array when the grid has no data rows.
    ''' </summary>
    Friend Sub ResetCols()

        ReDim mParent.mCols(-1)

        With c1FlexGrid
            For intRow As Integer = .Rows.Fixed To .Rows.Count - 1
                ReDim Preserve mParent.mCols(UBound(mParent.mCols) + 1)
                mParent.mCols(UBound(mParent.mCols)).Item = .Rows(intRow).UserData
            Next
        End With

    End Sub

    ''' <summary>
    ''' With no argument the current row is used, and 0 is returned when there is no current row or
    ''' it is the header.
    ''' </summary>
    Friend Function UserData(Optional ByVal Row As Integer = -1) As Integer

        If Row = -1 Then
            If c1FlexGrid.Row > 0 Then
                Row = c1FlexGrid.Row
            Else
                Return 0
            End If
        End If

        Return c1FlexGrid.Rows(Row).UserData

    End Function

    Friend ReadOnly Property RowsFixed As Integer
        Get
            Return c1FlexGrid.Rows.Fixed
        End Get
    End Property

    Friend ReadOnly Property RowsCount As Integer
        Get
            Return c1FlexGrid.Rows.Count
        End Get
    End Property

    ''' <summary>
    ''' Gives the data row count minus one: a header plus 5 data rows gives 6 - 1 - 1 = 4.
    ''' </summary>
    Friend ReadOnly Property ColsCount As Integer
        Get
            ' Primarily for the Budgets Worksheet
            Return c1FlexGrid.Rows.Count - 1 - c1FlexGrid.Rows.Fixed
        End Get
    End Property

    ''' <summary>
    ''' Counts every data row, selected or not, so it equals the data row count.
    ''' </summary>
    Friend ReadOnly Property ColsSelected As Integer
        Get

            Dim intCol As Integer = 0

            With c1FlexGrid
                For intRow As Integer = .Rows.Fixed To .Rows.Count - 1
                    intCol += 1
                Next
            End With

            Return intCol

        End Get
    End Property

    ''' <summary>
    ''' True only for a single-row selection. The copy targets take one item, the current row's.
    ''' </summary>
    Friend ReadOnly Property CopyRow() As Boolean
        Get

            With c1FlexGrid

                If .Row < .Rows.Fixed Then
                    Return False
                Else
                    Return .Selection.TopRow = .Selection.BottomRow
                End If

            End With

        End Get
    End Property

    Private Sub ContextMenuStrip_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles PopupMenu.Opening

        ' Save As needs a loaded profile name; Save needs a change since the last save.
        mnuSaveProfileAs.Enabled = mParent.mProfile.ProfileName.Length > 0
        mnuSaveProfile.Enabled = mParent.ProfileChanged

        ' Everything is disabled first, then enabled only when there is a current data row. Up
        ' needs the selection's top to be below the first data row, and down needs its bottom to
        ' be above the last row.
        mnuMoveToWorksheet.Enabled = False
        mnuCopyTo.Enabled = False
        mnuRemoveFromWorksheet.Enabled = False
        mnuMoveUp.Enabled = False
        mnuMoveDown.Enabled = False

        With c1FlexGrid
            mnuSelectAll.Enabled = .Rows.Count > .Rows.Fixed
            If .Row >= .Rows.Fixed Then
                mnuMoveToWorksheet.Enabled = True
                mnuRemoveFromWorksheet.Enabled = True
                mnuCopyTo.Enabled = CopyRow
                mnuMoveUp.Enabled = .Selection.TopRow > .Rows.Fixed
                mnuMoveDown.Enabled = .Selection.BottomRow < .Rows.Count - 1
            End If
        End With

    End Sub

    ''' <summary>
    ''' Uses only the current row. Include goes to tjfgFilters(1), Exclude to tjfgFilters(0) and Row
    ''' to the sort keys. The sender is matched by name through late binding.
    ''' </summary>
    Private Sub mnuCopyToSub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopyTo_1.Click, mnuCopyTo_2.Click, mnuCopyTo_3.Click

        With c1FlexGrid
            If .Row >= .Rows.Fixed Then

                If sender.name = "mnuCopyTo_1" Then

                    mParent.tjfgFilters(1).AddFilter(.Rows(.Row).UserData)

                ElseIf sender.name = "mnuCopyTo_2" Then

                    mParent.tjfgFilters(0).AddFilter(.Rows(.Row).UserData)

                ElseIf sender.name = "mnuCopyTo_3" Then

                    mParent.tjfgSort.AddSort(.Rows(.Row).UserData)

                End If

                DragOverRow()

            End If

        End With

    End Sub

    ''' <summary>
    ''' Works only in the available list; the worksheet panel ignores it. Selected rows are first
    ''' added to the worksheet panel from top to bottom, so they keep their order there. Then they
    ''' are removed from the bottom up, so the row indices still to be removed stay valid. intMove
    ''' is indexed by row number.
    ''' </summary>
    Friend Sub mnuMoveToWorksheet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMoveToWorksheet.Click

        Dim intRowAfter As Integer = 0

        With c1FlexGrid

            Dim intMove(.Rows.Count) As Integer

            If Not mblnWorksheetColumns Then

                If .Row >= .Rows.Fixed Then

                    For intRow As Integer = .Rows.Fixed To .Rows.Count - 1
                        If .Rows(intRow).Selected Then
                            mParent.tjfgColumns(1).AddItem(.Rows(intRow).Item(0), .Rows(intRow).UserData)
                            intMove(intRow) = 1
                        End If
                    Next

                    For intRow As Integer = .Rows.Count - 1 To .Rows.Fixed Step -1
                        If intMove(intRow) = 1 Then
                            ' Because removal runs bottom up, this ends as the smallest removed
                            ' index. The row that slides into that slot is selected next. With
                            ' data rows 1 to 5, removing 2 and 4 selects the old row 3, now at row
                            ' 2. Removing 4 and 5 gives index 4, which equals the new count of 4,
                            ' so the last row, 3, is selected.
                            intRowAfter = intRow
                            .RemoveItem(intRow)
                        End If
                    Next

                    System.Windows.Forms.Application.DoEvents()

                    If .Rows.Fixed = .Rows.Count Then
                        .Row = -1
                    ElseIf intRowAfter = .Rows.Count Then
                        .Row = .Rows.Count - 1
                    Else
                        .Row = intRowAfter
                    End If

                    .Select(.Row, 0)
                    Call DragOverRow()
                    ' Both panels are resized because rows moved between them can add or remove a
                    ' scrollbar and change the usable width.
                    Call Me.c1FlexGrid_Resize(Me, Nothing)
                    Call mParent.tjfgColumns(1).c1FlexGrid_Resize(Me, Nothing)

                    mParent.ProfileChanged = True

                End If
            End If

        End With

    End Sub

    ''' <summary>
    ''' The reverse of mnuMoveToWorksheet_Click, run only in the worksheet list. Rows whose fixed
    ''' flag in column 1 is not 0 stay even when selected. Removed items go back into the available
    ''' list in ascending item order.
    ''' </summary>
    Friend Sub mnuRemoveFromWorksheet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemoveFromWorksheet.Click

        Dim intRowAfter As Integer = 0

        With c1FlexGrid

            Dim intMove(.Rows.Count) As Integer

            If mblnWorksheetColumns Then

                If .Row >= .Rows.Fixed Then

                    For intRow As Integer = .Rows.Fixed To .Rows.Count - 1
                        If .Rows(intRow).Selected And .Rows(intRow).Item(1) = 0 Then
                            mParent.tjfgColumns(0).AddItem(.Rows(intRow).Item(0), .Rows(intRow).UserData, True)
                            intMove(intRow) = 1
                        End If
                    Next

                    For intRow As Integer = .Rows.Count - 1 To .Rows.Fixed Step -1
                        If intMove(intRow) = 1 Then
                            intRowAfter = intRow
                            .RemoveItem(intRow)
                        End If
                    Next

                    System.Windows.Forms.Application.DoEvents()

                    If .Rows.Fixed = .Rows.Count Then
                        .Row = -1
                    ElseIf intRowAfter = .Rows.Count Then
                        .Row = .Rows.Count - 1
                    Else
                        .Row = intRowAfter
                    End If

                    .Select(.Row, 0)
                    Call DragOverRow()
                    Call Me.c1FlexGrid_Resize(Me, Nothing)
                    Call mParent.tjfgColumns(0).c1FlexGrid_Resize(Me, Nothing)

                    mParent.ProfileChanged = True

                End If
            End If

        End With

    End Sub

    ''' <summary>
    ''' Selects every data row and then runs the mode's move or remove handler, so the command moves
    ''' everything. In the worksheet list, fixed rows remain.
    ''' </summary>
    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click

        With c1FlexGrid
            If .Rows.Count > .Rows.Fixed Then
                .Select(.Rows.Fixed, 0, .Rows.Count - 1, .Cols.Count - 1)
                .ShowCell(.Rows.Fixed, 0)
            End If
        End With

        If mblnWorksheetColumns Then
            Call mnuRemoveFromWorksheet_Click(sender, e)
        Else
            Call mnuMoveToWorksheet_Click(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Moves the row just above the selected block to just below it, so the block shifts up one
    ''' place. With rows 3 to 5 selected, row 2 moves to index 5 and the block's items now sit at
    ''' rows 2 to 4.
    ''' </summary>
    Private Sub mnuMoveUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMoveUp.Click
        If mblnWorksheetColumns Then

            With c1FlexGrid
                If .Row >= .Rows.Fixed Then
                    If .Selection.TopRow <> .Rows.Fixed Then
                        .Rows(.Selection.TopRow - 1).Move(.Selection.BottomRow)
                        .ShowCell(.Selection.TopRow, 0)
                        .Focus()
                        mParent.ProfileChanged = True
                    End If
                End If
            End With

        End If
    End Sub

    ''' <summary>
    ''' The mirror of mnuMoveUp_Click: the row just below the selected block moves to the block's
    ''' top index, so the block shifts down one place.
    ''' </summary>
    Private Sub mnuMoveDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMoveDown.Click

        If mblnWorksheetColumns Then

            With c1FlexGrid
                If .Row >= .Rows.Fixed Then
                    If .Selection.BottomRow <> .Rows.Count - 1 Then
                        .Rows(.Selection.BottomRow + 1).Move(.Selection.TopRow)
                        .ShowCell(.Selection.BottomRow, 0)
                        .Focus()
                        mParent.ProfileChanged = True
                    End If
                End If
            End With

        End If

    End Sub

    Private Sub mnuSaveProfile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSaveProfile.Click

        mParent.SaveProfile(False)

    End Sub

    Private Sub mnuSaveProfileAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSaveProfileAs.Click

        mParent.SaveProfile(True)

    End Sub

    ''' <summary>
    ''' Each arrow button runs its menu handler and returns focus to the grid, so keyboard commands
    ''' keep working there.
    ''' </summary>
    Private Sub btnMoveDown_Click(sender As Object, e As EventArgs) Handles btnMoveDown.Click
        mnuMoveDown_Click(Me, Nothing)
        c1FlexGrid.Focus()
    End Sub

    Private Sub btnMoveUp_Click(sender As Object, e As EventArgs) Handles btnMoveUp.Click
        mnuMoveUp_Click(Me, Nothing)
        c1FlexGrid.Focus()
    End Sub

    Private Sub btnMoveRight_Click(sender As Object, e As EventArgs) Handles btnMoveRight.Click
        mnuMoveToWorksheet_Click(Me, Nothing)
        c1FlexGrid.Focus()
    End Sub

    Private Sub btnMoveLeft_Click(sender As Object, e As EventArgs) Handles btnMoveLeft.Click
        mnuRemoveFromWorksheet_Click(Me, Nothing)
        c1FlexGrid.Focus()
    End Sub

    ''' <summary>
    ''' The border is shown only while the pointer is over a button; sender is reached through late
    ''' binding.
    ''' </summary>
    Private Sub btnMove_MouseHover(sender As Object, e As EventArgs) Handles btnMoveUp.MouseHover, btnMoveRight.MouseHover, btnMoveLeft.MouseHover, btnMoveDown.MouseHover
        sender.FlatAppearance.BorderSize = 1
    End Sub

    Private Sub btnMove_MouseLeave(sender As Object, e As EventArgs) Handles btnMoveUp.MouseLeave, btnMoveRight.MouseLeave, btnMoveLeft.MouseLeave, btnMoveDown.MouseLeave
        sender.FlatAppearance.BorderSize = 0
    End Sub

End Class
