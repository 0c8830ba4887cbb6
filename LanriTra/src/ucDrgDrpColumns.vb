''' <summary>
''' Each instance shows one of two paired lists. The worksheet list (Selected = True) takes drops
''' and reorders items. The available list only sends items across. Most handlers check mblnSelected
''' first and do nothing in the wrong role.
''' </summary>
Public Class ucDrgDrpColumns
    Inherits System.Windows.Forms.UserControl

    Private Enum MouseUpDownDrag
        MouseUp
        MouseDown
        MouseDrag
    End Enum

    ''' <summary>
    ''' Index of the single text column; row 0 of this column holds the list heading.
    ''' </summary>
    Public Enum mCols
        DataItem
    End Enum

    Private mMouse As MouseUpDownDrag
	''' <summary>
	''' Drag state (DragGrid, DragItem, InsertRow, PasteItem) is kept on the parent, so both paired
	''' instances read and write the same values during a drag.
	''' </summary>
	Private mParent As ucFMAAdvancedExport
	''' <summary>
	''' Decides which menu items and buttons are visible and which direction items move. It is fixed
	''' once Initialise has run.
	''' </summary>
	Private mblnSelected As Boolean = False
    ''' <summary>
    ''' The other list of the pair. Items removed here are added there through its AddItem, so it
    ''' must be set before any handler runs.
    ''' </summary>
    Private mucddAssociatedControl As ucDrgDrpColumns

    Public Enum MoveButtonAlign
        mbaRight
        mbaLeft
    End Enum

    Private mMoveButtonAlign As MoveButtonAlign

    ''' <summary>
    ''' Must run before the grid is used. Every event handler dereferences mParent or
    ''' mucddAssociatedControl, and both stay Nothing until this call.
    ''' </summary>
    Friend Sub Initialise(ByVal Parent As Object, ByVal Selected As Boolean, ByRef AssociatedColumnControl As ucDrgDrpColumns)
        mParent = CType(Parent, ucFMAAdvancedExport)
        mblnSelected = Selected
        mucddAssociatedControl = AssociatedColumnControl
        With c1FlexGrid
            .Rows(0).Height = 28
            If mblnSelected Then
                .Rows(0)(mCols.DataItem) = LGS("litWorksheetColumns", "Worksheet Columns")
                ' Move to Worksheet is hidden here because mnuCut_Click does nothing when
                ' mblnSelected is True.
                mnuCut.Visible = False
                ' View Buttons
                btnMoveLeft.BringToFront()
                btnMoveLeft.Visible = True
                ' Move Buttons
                btnMoveUp.BringToFront()
                btnMoveUp.Visible = True
                btnMoveDown.BringToFront()
                btnMoveDown.Visible = True
            Else
                .Rows(0)(mCols.DataItem) = LGS("litAvailData", "Available Data Items")
                ' Reorder and remove items are hidden in the available list because their handlers
                ' only act when mblnSelected is True.
                sepMove.Visible = False
                mnuMoveUp.Visible = False
                mnuMoveDown.Visible = False
                mnuDelete.Visible = False
                ' View Buttons
                btnMoveRight.BringToFront()
                btnMoveRight.Visible = True
            End If
            ' Both captions are set in either role so that the tooltips below can reuse them.
            mnuCut.Text = LGS("litMoveToWorksheet", "Move to Worksheet")
            mnuDelete.Text = LGS("litRemoveFromWorksheet", "Remove from Worksheet")
            If mblnSelected Then
                mnuSelectAll.Text = LGS("litRemoveAll", "Remove all from Worksheet")
            Else
                mnuSelectAll.Text = LGS("litMoveAll", "Move all to Worksheet")
            End If
            mnuMoveUp.Text = LGS("litMoveUp", "Move Up")
            mnuMoveDown.Text = LGS("litMoveDown", "Move Down")
            ' Each button's tooltip reuses the matching menu caption, so button and menu item
            ' always show the same localised text.
            With ToolTip
                .SetToolTip(btnMoveRight, mnuCut.Text)
                .SetToolTip(btnMoveLeft, mnuDelete.Text)
                .SetToolTip(btnMoveUp, mnuMoveUp.Text)
                .SetToolTip(btnMoveDown, mnuMoveDown.Text)
            End With
        End With
    End Sub

    ''' <summary>
    ''' With ReturnColsToMaster on the worksheet list, each pass makes the first data row current
    ''' and hands it to mnuDelete_Click, which moves selected rows back to the available list. The
    ''' loop ends once only fixed rows remain. Otherwise rows are simply discarded.
    ''' </summary>
    Friend Sub Clear(Optional ReturnColsToMaster As Boolean = False)
        With c1FlexGrid
            If mblnSelected And ReturnColsToMaster Then
                Do While .Rows.Count <> .Rows.Fixed
                    .Row = .Rows.Fixed
                    mnuDelete_Click(Nothing, Nothing)
                Loop
            Else
                ' Buttons are disabled because no data row is left to act on; AddItem enables them
                ' again.
                .Rows.Count = .Rows.Fixed
                .Row = -1
                btnMoveRight.Enabled = False
                btnMoveLeft.Enabled = False
                btnMoveUp.Enabled = False
                btnMoveDown.Enabled = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Picks a position in three ways: ordered insert, the parent's drop position, or append.
    ''' intRow = 0 means append, which is safe because row 0 is always a fixed header row.
    ''' </summary>
    Friend Sub AddItem(ByVal Text As String, ByVal UserData As String, Optional ByVal Insert As Boolean = False)
        With c1FlexGrid
            Dim intRow As Integer = 0
            If Insert Then
                For i = .Rows.Fixed To .Rows.Count - 1
                    ' Rows are ordered by the first three characters of UserData read as an
                    ' integer, so UserData must start with three digits. Example: existing
                    ' prefixes 002, 005, 009 and a new 006 give the row holding 009, so 006 lands
                    ' before it. With no larger prefix, the item is appended.
                    If CType(.Rows(i).UserData.ToString.Substring(0, 3), Integer) > CType(UserData.ToString.Substring(0, 3), Integer) Then
                        intRow = i
                        Exit For
                    End If
                Next
            ElseIf mParent.InsertRow > 0 Then
                ' InsertRow is set by c1FlexGrid_DragDrop. Incrementing it after each add keeps
                ' several dropped items in their original order below the drop point.
                intRow = mParent.InsertRow
                mParent.InsertRow += 1
            End If
            If intRow > 0 Then
                .AddItem(Text, intRow)
            Else
                .AddItem(Text)
                intRow = .Rows.Count - 1
            End If
            .Rows(intRow).UserData = UserData
            ' Clears the current row so the newly added item is not left as the active row.
            .Row = -1
            ' Up and down are enabled only when at least two data rows exist, e.g. Fixed = 1 and
            ' Count = 3. Nothing here disables them again.
            If .Rows.Count > (.Rows.Fixed + 1) Then
                btnMoveUp.Enabled = True
                btnMoveDown.Enabled = True
            End If
            btnMoveRight.Enabled = True
            btnMoveLeft.Enabled = True
        End With
    End Sub

    ''' <summary>
    ''' Matches characters four to six of each row's UserData against ItemId. Every match is
    ''' selected, and the last match becomes the current row.
    ''' </summary>
    Friend Sub SelectItem(ByVal ItemId As String)
        With c1FlexGrid
            .Row = -1
            For Each objRow As C1.Win.C1FlexGrid.Row In .Rows
                If objRow.Index >= .Rows.Fixed AndAlso objRow.UserData.ToString.Substring(3, 3).Equals(ItemId) Then
                    objRow.Selected = True
                    .Row = objRow.Index
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Removes only the first row whose UserData equals the value. With no match, the grid is
    ''' unchanged.
    ''' </summary>
    Friend Sub RemoveItem(ByVal UserData As Integer)
        With c1FlexGrid
            For i = .Rows.Fixed To .Rows.Count - 1
                If .Rows(i).UserData = UserData Then
                    .RemoveItem(i)
                    Exit For
                End If
            Next
        End With
    End Sub

    Private Sub Me_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' The grid fills everything below the top line, and the other three lines are drawn along
        ' the bottom, left and right edges of the client area.
        c1FlexGrid.SetBounds(0, tjlnGridLineTop.Top, Me.DisplayRectangle.Width - 1, Me.DisplayRectangle.Height - tjlnGridLineTop.Top)
        tjlnGridLineBottom.SetBounds(0, Me.DisplayRectangle.Height - 1, Me.DisplayRectangle.Width - 1, tjlnGridLineBottom.Height)
        tjlnGridLineLeft.SetBounds(0, tjlnGridLineTop.Top, tjlnGridLineLeft.Width, Me.DisplayRectangle.Height)
        tjlnGridLineRight.SetBounds(Me.DisplayRectangle.Width - 1, tjlnGridLineTop.Top, tjlnGridLineRight.Width, Me.DisplayRectangle.Height)
    End Sub

    ''' <summary>
    ''' Once this grid's selection reaches a data row, the other grid loses its current row. Only
    ''' one list then has an active item for the menu and buttons to act on.
    ''' </summary>
    Private Sub c1FlexGrid_AfterSelChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles c1FlexGrid.AfterSelChange
        With e.NewRange
            If .BottomRow >= CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Rows.Fixed Then
                mucddAssociatedControl.c1FlexGrid.Row = -1
            End If
        End With
    End Sub

    Private Sub c1FlexGrid_DragLeave(sender As Object, e As System.EventArgs) Handles c1FlexGrid.DragLeave
        ' Called with no row, DragOverRow clears the drop marker when the pointer leaves.
        DragOverRow()
    End Sub

    ''' <summary>
    ''' A drag starts only while the left button is held over a current data row. In the worksheet
    ''' list the row under the pointer is selected first, so the dragged row is the one under the
    ''' mouse; over the header no drag starts.
    ''' </summary>
    Private Sub c1FlexGrid_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles c1FlexGrid.MouseMove
        With c1FlexGrid
            If .Row >= .Rows.Fixed Then
                If e.Button = MouseButtons.Left Then
                    If mblnSelected Then
                        Dim lngRow As Integer = .HitTest(e.X, e.Y).Row
                        If lngRow >= .Rows.Fixed Then
                            .Select(lngRow, 0)
                        Else
                            Exit Sub
                        End If
                    End If
                    ' The source grid's name and item are recorded on the parent, because the
                    ' target's DragDrop handler uses the name to tell a reorder from a transfer.
                    mParent.DragGrid = Me.Name
                    mParent.DragItem = CType(.Rows(.Row).UserData, Integer)
                    ' DoDragDrop blocks until the drop finishes, so the target grid's DragDrop
                    ' handler has already run when the next line executes.
                    .DoDragDrop(.Selection, DragDropEffects.Move)
                End If
                mParent.EnableDisableOKSave()
            End If
        End With
    End Sub

    Private Sub c1FlexGrid_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles c1FlexGrid.DragDrop
        With c1FlexGrid
            ' Only the worksheet list accepts a drop, and only from itself or from its paired
            ' list.
            If (mParent.DragGrid = Me.Name And mblnSelected) Or _
                (mParent.DragGrid = mucddAssociatedControl.Name And mblnSelected) Then
                Dim pt As System.Drawing.Point = .PointToClient(New Point(e.X, e.Y))
                Dim lngRow As Integer = .HitTest(pt.X, pt.Y).Row
                ' A drop on the header row is treated as a drop on the first data row.
                If lngRow >= 0 And lngRow < .Rows.Fixed Then lngRow = .Rows.Fixed
                If mParent.DragGrid = Me.Name Then
                    If .Row >= .Rows.Fixed Then
                        Dim lngSelectedRow As Integer = .Row
                        ' Clearing the range and restoring Row means only the current row is
                        ' moved, even if several rows were selected.
                        .Select(New C1.Win.C1FlexGrid.CellRange)
                        .Row = lngSelectedRow
                        ' Dropping below the last row moves the item to the end. When dropping
                        ' below its own position, the target is reduced by one because the row's
                        ' own removal shifts later rows up. Example: rows A to F at 1 to 6, B
                        ' dropped on E (5) gives 4, so the order becomes A C D B E F and B sits
                        ' just above E.
                        If lngRow < 0 Then
                            lngRow = .Rows.Count - 1
                        ElseIf lngRow > .Row Then
                            lngRow -= 1
                        End If
                        .Rows(.Row).Move(lngRow)
                        ' DoEvents processes pending messages before the moved row is made
                        ' current.
                        Application.DoEvents()
                        .Row = lngRow
                    Else
                        Exit Sub
                    End If
                Else
                    ' Sets InsertRow so that AddItem, reached through the other list's
                    ' mnuCut_Click, inserts at the drop row. Resetting it to 0 makes later adds
                    ' append again. A drop below all rows gives -1, which AddItem also treats as
                    ' append.
                    mParent.InsertRow = lngRow
                    mucddAssociatedControl.mnuCut_Click(Me, Nothing)
                    Application.DoEvents()
                    mParent.InsertRow = 0
                End If
                DragOverRow()
            End If
            mParent.EnableDisableOKSave()
        End With
    End Sub

    Private Sub c1FlexGrid_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles c1FlexGrid.DragOver
        ' The effect starts as None, so the available list always refuses drops and the pointer
        ' shows no-drop there.
        e.Effect = DragDropEffects.None
        If (mParent.DragGrid = Me.Name And mblnSelected) Or _
            (mParent.DragGrid = mucddAssociatedControl.Name And mblnSelected) Then
            e.Effect = DragDropEffects.Move
            If mblnSelected Then
                With c1FlexGrid
                    Dim pt As System.Drawing.Point = .PointToClient(New Point(e.X, e.Y))
                    Dim lngRow As Integer = .HitTest(pt.X, pt.Y).Row
                    ' With no row under the pointer, Rows.Count is passed, so DragOverRow marks
                    ' the last row, matching the append that DragDrop then performs.
                    If lngRow = -1 Then
                        lngRow = .Rows.Count
                    End If
                    DragOverRow(lngRow)
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gives row Row - 1, the row just above the drop target, the "onRow" style, and gives every
    ''' other data row "offRow". Example: Row = 4 marks row 3. With the default -1 no row matches
    ''' (-2), so the marker is cleared.
    ''' </summary>
    Public Sub DragOverRow(Optional ByVal Row As Integer = -1)
        If mblnSelected Then
            With c1FlexGrid
                Dim Styles(1) As C1.Win.C1FlexGrid.CellStyle
                Styles(0) = .Styles.Add("offRow")
                With Styles(0)
                    .Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
                    .Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Horizontal
                    .Border.Color = SystemColors.Control
                    .Border.Width = 1
                End With
                Styles(1) = .Styles.Add("onRow")
                With Styles(1)
                    .Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
                    .Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Horizontal
                    .Border.Color = SystemColors.Highlight
                    .Border.Width = 2
                End With
                For lngRow = .Rows.Fixed To .Rows.Count - 1
                    For lngCol = 0 To .Cols.Count - 1
                        If lngRow = Row - 1 Then
                            .SetCellStyle(lngRow, lngCol, Styles(1))
                        Else
                            .SetCellStyle(lngRow, lngCol, Styles(0))
                        End If
                    Next lngCol
                Next lngRow
            End With
        End If
    End Sub

    ''' <summary>
    ''' In the available list a double click sends the selected items to the worksheet. In the
    ''' worksheet list it only refreshes the parent's OK and save state.
    ''' </summary>
    Private Sub c1FlexGrid_DoubleClick(sender As Object, e As System.EventArgs) Handles c1FlexGrid.DoubleClick
        With c1FlexGrid
            If .Row >= .Rows.Fixed Then
                If Not mblnSelected Then
                    mnuCut_Click(Me, Nothing)
                End If
                mParent.EnableDisableOKSave()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Fails, after showing a message, when only fixed rows remain, i.e. no worksheet column has
    ''' been chosen.
    ''' </summary>
    Friend Function IsValid() As Boolean
        With c1FlexGrid
            If .Rows.Fixed = .Rows.Count Then
                MsgBoxTJ("No Worksheet Columns Selected.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, mParent.Title)
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' With no Row argument the current row is used. When there is no current row above row 0, Exit
    ''' Function returns the Integer default of 0.
    ''' </summary>
    Friend Function UserData(Optional ByVal Row As Integer = -1) As Integer
        If Row = -1 Then
            If c1FlexGrid.Row > 0 Then
                Row = c1FlexGrid.Row
            Else
                Exit Function
            End If
        End If
        Return CType(c1FlexGrid.Rows(Row).UserData, Integer)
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

    Friend ReadOnly Property ColsCount As Integer
        Get
            Return c1FlexGrid.Rows.Count - 1 - c1FlexGrid.Rows.Fixed
        End Get
    End Property

    ''' <summary>
    ''' Counts every data row regardless of its selection state, so the result equals Rows.Count -
    ''' Rows.Fixed and is 0 for an empty list.
    ''' </summary>
    Friend ReadOnly Property ColsSelected As Integer
        Get
            Dim intCount As Integer = 0
            With c1FlexGrid
                For lngRow = .Rows.Fixed To .Rows.Count - 1
                    intCount += 1
                Next
            End With
            Return intCount
        End Get
    End Property

    ''' <summary>
    ''' True only when a data row is current and the selection spans exactly one row.
    ''' </summary>
    Friend ReadOnly Property CopyRow As Boolean
        Get
            With c1FlexGrid
                If .Row < .Rows.Fixed Then Return False
                Return .Selection.TopRow = .Selection.BottomRow
            End With
        End Get
    End Property

    Public Property ShowTopBorder As Boolean
        Get
            Return tjlnGridLineTop.Visible
        End Get
        Set(value As Boolean)
            tjlnGridLineTop.Visible = value
        End Set
    End Property

    Public Property ShowBottomBorder As Boolean
        Get
            Return tjlnGridLineBottom.Visible
        End Get
        Set(value As Boolean)
            tjlnGridLineBottom.Visible = value
        End Set
    End Property

    Public Property ShowLeftBorder As Boolean
        Get
            Return tjlnGridLineLeft.Visible
        End Get
        Set(value As Boolean)
            tjlnGridLineLeft.Visible = value
        End Set
    End Property

    Public Property ShowRightBorder As Boolean
        Get
            Return tjlnGridLineRight.Visible
        End Get
        Set(value As Boolean)
            tjlnGridLineRight.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Read only by c1FlexGrid_Resize, so buttons move to the new alignment on the grid's next
    ''' resize, not when this is set.
    ''' </summary>
    Public Property MoveButtonAlignment As MoveButtonAlign
        Get
            Return mMoveButtonAlign
        End Get
        Set(value As MoveButtonAlign)
            mMoveButtonAlign = value
        End Set
    End Property

    ''' <summary>
    ''' Every row-dependent item is disabled first, then enabled only when a data row is current.
    ''' Move Up needs the selection's top below the first data row, and Move Down needs its bottom
    ''' above the last row. Example: Fixed = 1, Count = 6, selection 1 to 2 gives Up disabled and
    ''' Down enabled.
    ''' </summary>
    Private Sub ContextMenuStrip_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles PopupMenu.Opening
        mnuSaveProfileAs.Enabled = mParent.ProfileName.Length > 0
        mnuSaveProfile.Enabled = mParent.ProfileChanged
        mnuCut.Enabled = False
        mnuCopy.Enabled = False
        mnuDelete.Enabled = False
        mnuMoveUp.Enabled = False
        mnuMoveDown.Enabled = False
        With c1FlexGrid
            mnuSelectAll.Enabled = .Rows.Count > .Rows.Fixed
            If .Row >= .Rows.Fixed Then
                mnuCut.Enabled = True
                mnuDelete.Enabled = True
                mnuCopy.Enabled = CopyRow
                mnuMoveUp.Enabled = .Selection.TopRow > .Rows.Fixed
                mnuMoveDown.Enabled = .Selection.BottomRow < (.Rows.Count - 1)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Friend so that the paired list's DragDrop can call it. It acts only in the available list.
    ''' The first pass adds selected rows to the worksheet top to bottom, so that InsertRow keeps
    ''' their order. The second pass removes them bottom up, so that earlier removals do not shift
    ''' indexes still to be removed.
    ''' </summary>
    Friend Sub mnuCut_Click(sender As Object, e As EventArgs) Handles mnuCut.Click
        Dim intRow As Integer = 0
        With c1FlexGrid
            ' Sized Rows.Count + 1, so every row index can be flagged.
            Dim Rows(.Rows.Count) As Integer
            If Not mblnSelected Then
                If .Row >= .Rows.Fixed Then
                    For i = .Rows.Fixed To .Rows.Count - 1
                        If .Rows(i).Selected Then
                            mucddAssociatedControl.AddItem(CType(.Rows(i).Item(0), String), CType(.Rows(i).UserData, String))
                            Rows(i) = 1
                        End If
                    Next i
                    For i = .Rows.Count - 1 To .Rows.Fixed Step -1
                        If Rows(i) = 1 Then
                            intRow = i
                            .RemoveItem(i)
                        End If
                    Next i
                    Application.DoEvents()
                    ' intRow ends as the topmost removed index, which now holds the row that
                    ' followed. Example: removing rows 2 and 4 of 1 to 5 leaves old row 3 current
                    ' at index 2. If it is past the end, the last row is chosen.
                    If .Rows.Fixed = .Rows.Count Then
                        .Row = -1
                    ElseIf intRow = .Rows.Count Then
                        .Row = .Rows.Count - 1
                    Else
                        .Row = intRow
                    End If
                    .Select(.Row, 0)
                    DragOverRow()
                    ' Both grids are resized so their column widths and button positions follow
                    ' the changed row counts.
                    c1FlexGrid_Resize(Me, Nothing)
                    mucddAssociatedControl.c1FlexGrid_Resize(Me, Nothing)
                    mParent.EnableDisableOKSave()
                End If
            End If
        End With
    End Sub

    Private Sub mnuCopy_Click(sender As Object, e As EventArgs) Handles mnuCopy.Click
        With c1FlexGrid
            If .Row >= .Rows.Fixed Then
                ' Hands the current row's UserData to the parent as its paste item.
                mParent.PasteItem = .Rows(.Row).UserData
            End If
        End With
    End Sub

    ''' <summary>
    ''' The mirror of mnuCut_Click for the worksheet list. Passing Insert = True returns each item
    ''' to its ordered place in the available list rather than appending it.
    ''' </summary>
    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        Dim intRow As Integer = 0
        With c1FlexGrid
            Dim Rows(.Rows.Count) As Integer
            If mblnSelected Then
                If .Row >= .Rows.Fixed Then
                    For i = .Rows.Fixed To .Rows.Count - 1
                        If .Rows(i).Selected Then
                            mucddAssociatedControl.AddItem(CType(.Rows(i).Item(0), String), CType(.Rows(i).UserData, String), True)
                            Rows(i) = 1
                        End If
                    Next i
                    For i = .Rows.Count - 1 To .Rows.Fixed Step -1
                        If Rows(i) = 1 Then
                            intRow = i
                            .RemoveItem(i)
                        End If
                    Next i
                    Application.DoEvents()
                    If .Rows.Fixed = .Rows.Count Then
                        .Row = -1
                    ElseIf intRow = .Rows.Count Then
                        .Row = .Rows.Count - 1
                    Else
                        .Row = intRow
                    End If
                    .Select(.Row, 0)
                    mParent.EnableDisableOKSave()
                End If
            End If
        End With
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        With c1FlexGrid
            If .Rows.Count > .Rows.Fixed Then
                ' Selects every data row so that the role's move handler sends them all across. On
                ' an empty list nothing is selected, and the handler finds no current data row.
                .Select(.Rows.Fixed, 0, .Rows.Count - 1, .Cols.Count - 1)
                .ShowCell(.Rows.Fixed, 0)
            End If
            If mblnSelected Then
                mnuDelete_Click(sender, e)
            Else
                mnuCut_Click(sender, e)
            End If
        End With
    End Sub

	''' <summary>
	''' Moving the row just below the selection to the selection's top index shifts the whole
	''' selected block down by one. Example: selection 3 to 5 with row 6 moved to index 3 leaves the
	''' block at 4 to 6.
	''' </summary>
	Private Sub mnuMoveDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMoveDown.Click
        If mblnSelected Then
            With c1FlexGrid
                If .Row >= .Rows.Fixed Then
                    If .Selection.BottomRow <> .Rows.Count - 1 Then
                        .Rows(.Selection.BottomRow + 1).Move(.Selection.TopRow)
                        .ShowCell(.Selection.BottomRow, 0)
                        .Focus()
                    End If
                End If
            End With
        End If
	End Sub

	''' <summary>
	''' Moving the row just above the selection to the selection's bottom index shifts the block up
	''' by one. Example: selection 3 to 5 with row 2 moved to index 5 leaves the block at 2 to 4.
	''' </summary>
	Private Sub mnuMoveUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMoveUp.Click
        If mblnSelected Then
            With c1FlexGrid
                If .Row >= .Rows.Fixed Then
                    If .Selection.TopRow <> .Rows.Fixed Then
                        .Rows(.Selection.TopRow - 1).Move(.Selection.BottomRow)
                        .ShowCell(.Selection.TopRow, 0)
                        .Focus()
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
    ''' The only column is stretched to the grid's display width. Example for right alignment, with
    ''' grid Left 0, Width 300 and 22-pixel buttons: Down at 254, Up at 231, Left at 204, and Right
    ''' shares Down's spot. Only one of Left and Right is made visible per list.
    ''' </summary>
    Private Sub c1FlexGrid_Resize(sender As Object, e As EventArgs) Handles c1FlexGrid.Resize
        With c1FlexGrid
            .Cols(0).Width = .DisplayRectangle.Width
            If mMoveButtonAlign = MoveButtonAlign.mbaRight Then
                btnMoveDown.SetBounds(.Left + .Width - btnMoveDown.Width - 24, .Top + 2, btnMoveDown.Width, btnMoveDown.Height)
                btnMoveUp.SetBounds(btnMoveDown.Left - btnMoveUp.Width - 1, btnMoveDown.Top, btnMoveUp.Width, btnMoveUp.Height)
                btnMoveLeft.SetBounds(btnMoveUp.Left - btnMoveLeft.Width - 5, btnMoveDown.Top, btnMoveLeft.Width, btnMoveLeft.Height)
                btnMoveRight.SetBounds(btnMoveDown.Left, btnMoveDown.Top, btnMoveRight.Width, btnMoveRight.Height)
            Else   ' LEFT aligned
                ' Left alignment with the grid at 0: Right sits at 24, and Left sits at 0 in the
                ' worksheet list but over Right at 24 in the available list. Up goes at Left + 49,
                ' and Down one pixel after Up.
                btnMoveRight.SetBounds(.Left + btnMoveRight.Width + 2, .Top + 2, btnMoveRight.Width, btnMoveRight.Height)
                If mblnSelected Then
                    btnMoveLeft.SetBounds(.Left, btnMoveRight.Top, btnMoveLeft.Width, btnMoveLeft.Height)
                Else
                    btnMoveLeft.SetBounds(btnMoveRight.Left, btnMoveRight.Top, btnMoveLeft.Width, btnMoveLeft.Height)
                End If
                btnMoveUp.SetBounds(btnMoveLeft.Left + (btnMoveUp.Width * 2) + 5, btnMoveRight.Top, btnMoveUp.Width, btnMoveUp.Height)
                btnMoveDown.SetBounds(btnMoveUp.Left + btnMoveDown.Width + 1, btnMoveRight.Top, btnMoveDown.Width, btnMoveDown.Height)
            End If
        End With
    End Sub

	''' <summary>
	''' Each button runs the matching menu handler and then returns focus to the grid, so keyboard
	''' use continues in the list.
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
        mnuCut_Click(Me, Nothing)
        c1FlexGrid.Focus()
    End Sub

	Private Sub btnMoveLeft_Click(sender As Object, e As EventArgs) Handles btnMoveLeft.Click
        mnuDelete_Click(Me, Nothing)
        c1FlexGrid.Focus()
    End Sub

    Public Event Drag(ByVal Action As Integer)
End Class
