Imports C1.Win.C1FlexGrid
Imports System.ComponentModel

''' <summary>
''' Keeps the profile's sort keys as rows of a two-column grid: each data row holds the item's text
''' in column 0, the item index in UserData, and an ascending or descending image in column 1, which
''' is the only record of the direction. Items arrive through AddItem and AddSort or by drag-drop
''' from the parent's tjfgColumns grids, are reordered by menu, buttons or in-grid drag, and leave
''' through Delete; each edit sets mParent.ProfileChanged. Drag state is shared with the other grids
''' through mParent.DragGrid and mParent.DragItem. Initialise must run first because every handler
''' uses mParent, and ResetSort copies the grid back into mParent.mSorts.
''' </summary>
Public Class ucWSOSort

    ''' <summary>
    ''' Column indexes: DataItem is 0 and SortSequ is 1.
    ''' </summary>
    Public Enum mCols
        DataItem
        SortSequ
    End Enum

    ''' <summary>
    ''' Set only by Initialise and Nothing until then.
    ''' </summary>
    Private mParent As ucFMAWSO
#Region "Initialise"
    Friend Sub Initialise(ByVal Parent As Object)

        ' Parent arrives as Object and is converted implicitly to ucFMAWSO, so passing any other
        ' type throws an InvalidCastException here.
        mParent = Parent

        With c1FlexGrid
            .Rows(0).Height = 28
            .AllowMergingFixed = AllowMergingEnum.FixedOnly
            .Rows(0).AllowMerging = True

            ' Both header cells get the same text so that, with merging allowed on fixed row 0,
            ' they show as one header across both columns.
            .Rows(0).Item(mCols.DataItem) = LGS("litRowSequence", "Row Sequence Keys")
            .Rows(0).Item(mCols.SortSequ) = .Rows(0).Item(mCols.DataItem)
            .Cols(mCols.SortSequ).ImageAlignFixed = ImageAlignEnum.CenterCenter
            .Cols(mCols.SortSequ).ImageAlign = ImageAlignEnum.CenterCenter
            ' The image column keeps 60 px; c1FlexGrid_Resize gives column 0 whatever width is
            ' left.
            .Cols(mCols.SortSequ).Width = 60

        End With

        mnuDelete.Text = LGS("litDelete", "Delete")
        mnuMoveUp.Text = LGS("litMoveUp", "Move Up")
        mnuMoveDown.Text = LGS("litMoveDown", "Move Down")

        With ToolTip
            .SetToolTip(btnMoveDown, mnuMoveDown.Text)
            .SetToolTip(btnMoveUp, mnuMoveUp.Text)
        End With

        ' For balances the save items are hidden, not just disabled; the Opening handler still
        ' sets their Enabled state.
        If mParent.ForBalances Then
            ' save profile removed for balances
            sepSaveProfile.Visible = False
            mnuSaveProfile.Visible = False
            mnuSaveProfileAs.Visible = False
        Else
            mnuSaveProfile.Text = LGS("litSaveProfile", "Save Profile")
            mnuSaveProfileAs.Text = LGS("litSaveProfileAs", "Save Profile As", 2)
        End If
        
    End Sub
#End Region
#Region "Clear"
    Friend Sub Clear()
        With c1FlexGrid
            ' Setting the count to Rows.Fixed drops every data row but keeps the header, and Row =
            ' -1 leaves no current row, so the menu handlers' Row >= Rows.Fixed guards do nothing.
            .Rows.Count = .Rows.Fixed
            .Row = -1
        End With
        ' AddItem enables these again once there are at least two data rows.
        btnMoveUp.Enabled = False
        btnMoveDown.Enabled = False
    End Sub
#End Region
#Region "AddItem"
    ''' <summary>
    ''' Direction is shown by image identity: the new row gets the very Image object of btnAscending
    ''' or btnDescending, so later Is comparisons can tell them apart. Does not set ProfileChanged;
    ''' callers do that.
    ''' </summary>
    Friend Sub AddItem(ByVal Text As String, ByVal UserData As Integer, Optional ByVal Descending As Boolean = False)
        With c1FlexGrid
            ' An item already in the grid is ignored, keeping its existing position and direction.
            For i As Integer = .Rows.Fixed To .Rows.Count - 1
                If .Rows(i).UserData = UserData Then
                    ' already added!
                    Exit Sub
                End If
            Next
            .AddItem(Text)
            .Rows(.Rows.Count - 1).UserData = UserData
            If Descending Then
                .SetCellImage(.Rows.Count - 1, mCols.SortSequ, btnDescending.Image)
            Else
                .SetCellImage(.Rows.Count - 1, mCols.SortSequ, btnAscending.Image)
            End If
            ' Leaves no row selected after the add.
            .Row = -1
            ' With one fixed row, Count must be at least 3, i.e. two data rows, before moving
            ' makes sense: Fixed 1, Count 3 gives 3 > 2. Nothing here disables them again; only
            ' Clear does.
            If .Rows.Count > .Rows.Fixed + 1 Then
                btnMoveUp.Enabled = True
                btnMoveDown.Enabled = True
            End If
        End With
    End Sub
#End Region
#Region "Remove Item"
    Private Sub RemoveItem(ByVal Row As Integer)
        With c1FlexGrid
            .RemoveItem(Row)
            .Row = -1
        End With
        mParent.ProfileChanged = True
    End Sub
#End Region

#Region "Me_Paint"
    ''' <summary>
    ''' The grid is offset one pixel right and down to leave room for the left and top line
    ''' controls; the right line sits on the last pixel column of the control.
    ''' </summary>
    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        With c1FlexGrid
            .SetBounds(1, 1, DisplayRectangle.Width - 1, DisplayRectangle.Height)
        End With

        tjlnGridLineTop.SetBounds(1, 0, DisplayRectangle.Width - 1, tjlnGridLineTop.Height)
        tjlnGridLineLeft.SetBounds(0, 0, tjlnGridLineLeft.Width, DisplayRectangle.Height)
        tjlnGridLineRight.SetBounds(DisplayRectangle.Width - 1, 0, tjlnGridLineLeft.Width, DisplayRectangle.Height)

    End Sub
#End Region
#Region "c1FlexGrid_DragEvents"

    ''' <summary>
    ''' DragOverRow(-1) marks no row, so every data row goes back to the plain style.
    ''' </summary>
    Private Sub c1FlexGrid_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1FlexGrid.DragLeave
        '1 - clear XOR rectangle
        DragOverRow(-1)
    End Sub

    ''' <summary>
    ''' The buttons sit at the top right of the grid, 24 px in from its right edge, with MoveUp 1 px
    ''' left of MoveDown. Example: grid Left 1, Width 377, buttons 22 wide gives MoveDown at 1 + 377
    ''' - 22 - 24 = 332 and MoveUp at 332 - 22 - 1 = 309.
    ''' </summary>
    Private Sub c1FlexGrid_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1FlexGrid.Resize
        With c1FlexGrid
            .Cols(mCols.DataItem).Width = .DisplayRectangle.Width - .Cols(mCols.SortSequ).Width
            Dim GridWidth As Integer = .DisplayRectangle.Width
            If .ScrollBarsVisible Then
                GridWidth -= 24
            End If
            btnMoveDown.SetBounds(.Left + .Width - btnMoveDown.Width - 24, .Top + 1, btnMoveDown.Width, btnMoveDown.Height)
            btnMoveUp.SetBounds(btnMoveDown.Left - btnMoveUp.Width - 1, .Top + 1, btnMoveUp.Width, btnMoveUp.Height)
        End With
    End Sub

    ''' <summary>
    ''' A double-click on column 0 toggles the current row's direction; the Is test treats any image
    ''' other than the descending one as ascending.
    ''' </summary>
    Private Sub c1FlexGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1FlexGrid.DoubleClick
        With c1FlexGrid
            If .Row < .Rows.Fixed Then Exit Sub
            If .Col = mCols.DataItem Then
                If .GetCellImage(.Row, mCols.SortSequ) Is btnDescending.Image Then
                    ' ascending
                    .SetCellImage(.Row, mCols.SortSequ, btnAscending.Image)
                Else
                    ' descending
                    .SetCellImage(.Row, mCols.SortSequ, btnDescending.Image)
                End If
                mParent.ProfileChanged = True
            End If
        End With
    End Sub

    Private Sub c1FlexGrid_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles c1FlexGrid.MouseDown
        With c1FlexGrid
            ' toggle sort 
            If e.Button = Windows.Forms.MouseButtons.Left Then
                ' Uses the row and column under the mouse, not the current selection, so a single
                ' left click on any row's image toggles it at once.
                If .MouseCol = mCols.SortSequ AndAlso .MouseRow >= .Rows.Fixed Then
                    ' =seqn column - toggle sort
                    If .GetCellImage(.MouseRow, mCols.SortSequ) Is btnDescending.Image Then
                        ' ascending
                        .SetCellImage(.MouseRow, mCols.SortSequ, btnAscending.Image)
                    Else
                        ' descending
                        .SetCellImage(.MouseRow, mCols.SortSequ, btnDescending.Image)
                    End If
                    mParent.ProfileChanged = True
                End If
            End If
        End With
    End Sub

    Private Sub c1FlexGrid_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles c1FlexGrid.MouseMove
        With c1FlexGrid
            If e.Button = Windows.Forms.MouseButtons.Left Then

                ' find Row from point
                Dim nHt As HitTestInfo = .HitTest(e.X, e.Y)
                Dim lRow As Integer = nHt.Row
                Dim lCol As Integer = nHt.Column

                ' lRow > 0 takes row 0 as the only fixed row. The source grid's Name and the item
                ' index are stored on the parent so whichever grid gets the drop can tell where it
                ' came from.
                If lRow > 0 And lCol = 0 Then
                    .Select(lRow, lCol)
                    mParent.DragGrid = Me.Name
                    mParent.DragItem = .Rows(lRow).UserData

                    ' start drag-drop
                    .DoDragDrop(.Rows(.Row), DragDropEffects.Move)

                End If
            End If
        End With
    End Sub

    Private Sub c1FlexGrid_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles c1FlexGrid.DragDrop
        With c1FlexGrid
            'find the row on which it is being dropped
            Dim ptGrid As Point = .PointToClient(New Point(e.X, e.Y))
            ' HitTest returns -1 when the drop point is below the last row.
            Dim lNewRow As Integer = .HitTest(ptGrid.X, ptGrid.Y).Row

            ' A drop on the header is treated as a drop on row 1, the first data row.
            If lNewRow >= 0 And lNewRow < .Rows.Fixed Then
                ' move into data section
                lNewRow = 1
            End If

            ' Reordering within this grid. Example: data rows 1 to 4, dragging row 1 onto row 3
            ' gives lNewRow 3 > 1, so it becomes 2 and row 1 moves to index 2.
            If mParent.DragGrid = Me.Name Then
                If lNewRow < 0 Then
                    ' alphabet list is only grid with fixed rows
                    lNewRow = .Rows.Count - 1
                ElseIf lNewRow > .Row Then
                    lNewRow -= 1
                End If
                .Rows(.Row).Move(lNewRow)

            Else
                ' A drop from another grid appends the dragged item as ascending at the end; an
                ' index of 0 or less is never added, and a duplicate is dropped by AddItem.
                If mParent.DragItem > 0 Then
                    Dim iItem As Integer = mParent.DragItem
                    AddItem(mParent.mItems(iItem).Text, iItem, False)
                End If
            End If
            ' Clears the highlight; ProfileChanged is set on every drop, whether or not the grid
            ' changed.
            DragOverRow()
            mParent.ProfileChanged = True
        End With
    End Sub

    Private Sub c1FlexGrid_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles c1FlexGrid.DragOver
        ' The drop is refused unless the source is this grid, or one of the parent's two
        ' tjfgColumns grids with CopyRow set.
        e.Effect = DragDropEffects.None

        If mParent.DragGrid = Me.Name Then
            ' move row
            e.Effect = DragDropEffects.Move

        ElseIf mParent.DragGrid = mParent.tjfgColumns(0).Name Then
            ' drag from alphabet list:
            '  - if add all items then do not allow drag
            '  - else if OK to move item
            '      then copy to list and, if Copy only
            '      do not remove from alphabet list
            If mParent.tjfgColumns(0).CopyRow Then
                e.Effect = DragDropEffects.Move
            End If

        ElseIf mParent.DragGrid = mParent.tjfgColumns(1).Name AndAlso mParent.tjfgColumns(1).CopyRow Then
            ' drag from sort item list
            '  - if add all items then do not allow drag (can't drop-in anyway)
            '  - else if OK to drop-in 
            e.Effect = DragDropEffects.Move
        End If

        If e.Effect = DragDropEffects.Move Then
            ' highlight valid drop-in row
            With c1FlexGrid
                ' set highlight row
                Dim Row As Integer
                ' find the row on which it is being dragged
                Dim ptGrid As Point = .PointToClient(New Point(e.X, e.Y))
                Row = .HitTest(ptGrid.X, ptGrid.Y).Row
                ' Over no row, or when dragging in from elsewhere, Row becomes Rows.Count, so
                ' DragOverRow marks the last row, where AddItem will append. Within this grid,
                ' hovering row 3 marks row 2.
                If Row = -1 Or mParent.DragGrid <> Me.Name Then
                    ' drop-in row is end of list or elsewhere in grid
                    Row = .Rows.Count
                End If
                DragOverRow(Row)
            End With


        End If
        ' if drop-out then clear any highlight row
        mParent.tjfgColumns(1).DragOverRow()
    End Sub

    ''' <summary>
    ''' Row is one past the row to mark: row Row - 1 gets a 2 px highlight border and every other
    ''' data row a flat border in the control colour. The default -1 marks no row, because r never
    ''' reaches -2.
    ''' </summary>
    Public Sub DragOverRow(Optional ByVal Row As Integer = -1)
        Dim st(1) As C1.Win.C1FlexGrid.CellStyle
        With c1FlexGrid
            ' Clear custom Style that we used before
            st(0) = .Styles.Add("offRow")
            ' set the borders accordingly
            st(0).Border.Style = BorderStyleEnum.Flat
            st(0).Border.Direction = BorderDirEnum.Both
            st(0).Border.Color = SystemColors.Control
            st(0).Border.Width = 1

            ' Draw a new rectangle
            st(1) = .Styles.Add("onRow")
            ' set the borders accordingly
            st(1).Border.Style = BorderStyleEnum.Flat
            st(1).Border.Direction = BorderDirEnum.Horizontal
            st(1).Border.Color = SystemColors.Highlight
            st(1).Border.Width = 2

            ' Loop thru grid and set styles
            For r As Integer = .Rows.Fixed To .Rows.Count - 1
                For c As Integer = 0 To .Cols.Count - 1
                    If r = Row - 1 Then
                        .SetCellStyle(r, c, st(1))
                    Else
                        .SetCellStyle(r, c, st(0))
                    End If
                Next
            Next
        End With
    End Sub
#End Region

#Region "Grid KeyPress"

    ''' <summary>
    ''' The Delete key follows the same path as the Delete menu item, including its check for a
    ''' current data row.
    ''' </summary>
    Private Sub c1FlexGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c1FlexGrid.KeyDown
        If e.KeyCode = Keys.Delete Then
            mnuDelete_Click(Me, Nothing)
        End If
    End Sub

#End Region
#Region "Add To Sort Columns"


    ''' <summary>
    ''' Adds the item as ascending. DoEvents handles pending window messages before both resize
    ''' handlers recompute column widths and button positions for the new row count.
    ''' </summary>
    Friend Sub AddSort(ByVal iItem As Integer)
        Me.AddItem(mParent.mItems(iItem).Text, iItem)
        Application.DoEvents()
        c1FlexGrid_Resize(Me, Nothing)
        mParent.tjfgColumns(0).c1FlexGrid_Resize(Me, Nothing)
        mParent.ProfileChanged = True
    End Sub

#End Region
#Region "Save/Load Profile"
    ''' <summary>
    ''' Rebuilds mSorts from an empty array, one entry per data row in grid order: Sort 1 for the
    ''' ascending image, 2 for anything else. Example: row 1 is item 7 descending and row 2 is item
    ''' 3 ascending, giving {(7, 2), (3, 1)}.
    ''' </summary>
    Friend Sub ResetSort()
        ReDim mParent.mSorts(-1)
        With c1FlexGrid
            For r As Integer = .Rows.Fixed To .Rows.Count - 1
                ReDim Preserve mParent.mSorts(UBound(mParent.mSorts) + 1)
                mParent.mSorts(UBound(mParent.mSorts)).Item = .Rows(r).UserData
                If .GetCellImage(r, mCols.SortSequ) Is btnAscending.Image Then
                    mParent.mSorts(UBound(mParent.mSorts)).Sort = 1
                Else
                    mParent.mSorts(UBound(mParent.mSorts)).Sort = 2
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Returns the grid row holding the given item index, or -1 if it is not present.
    ''' </summary>
    Friend Function GetRow(ByVal UserData As Integer) As Integer
        With c1FlexGrid
            For r As Integer = .Rows.Fixed To .Rows.Count - 1
                If .Rows(r).UserData = UserData Then
                    Return r
                End If
            Next
        End With
        Return -1
    End Function

#End Region

#Region "Contaxt Menu Events"
    Private Sub ContextMenuStrip_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles PopupMenu.Opening
        ' Save As needs a named profile; Save needs unsaved changes.
        mnuSaveProfileAs.Enabled = mParent.mProfile.ProfileName.Length > 0
        ' allow save as default has no 'file' so transfer from XML profile readonly
        mnuSaveProfile.Enabled = mParent.ProfileChanged
        mnuDelete.Enabled = False
        mnuMoveTop.Enabled = False
        mnuMoveUp.Enabled = False
        mnuMoveDown.Enabled = False
        mnuMoveBottom.Enabled = False
        With c1FlexGrid
            If .Row >= .Rows.Fixed Then
                ' selected item - allow change
                mnuDelete.Enabled = True
                ' Moves need a single-row selection: with Fixed 1, Count 4 and Row 1, Up and Top
                ' are off while Down and Bottom are on.
                mnuMoveUp.Enabled = .Selection.TopRow = .Selection.BottomRow And .Row > .Rows.Fixed
                mnuMoveTop.Enabled = mnuMoveUp.Enabled
                mnuMoveDown.Enabled = .Selection.TopRow = .Selection.BottomRow And .Row < .Rows.Count - 1
                mnuMoveBottom.Enabled = mnuMoveDown.Enabled
            End If
        End With
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        With c1FlexGrid
            If .Row >= .Rows.Fixed Then
                Dim lRow As Integer = .Row
                RemoveItem(lRow)
                ' After a removal the selection stays at the same index, or moves to the new last
                ' row if the last row was deleted: with rows 1 to 3, deleting row 3 leaves Count
                ' 3, so lRow becomes 2. When no data rows remain, lRow is 0 and nothing is
                ' selected.
                If lRow > .Rows.Count - 1 Then lRow = .Rows.Count - 1
                If lRow > 0 Then
                    .Row = lRow
                End If
                Application.DoEvents()
                c1FlexGrid_Resize(Me, Nothing)
                mParent.tjfgColumns(0).c1FlexGrid_Resize(Me, Nothing)
                mParent.ProfileChanged = True
            End If
        End With
    End Sub

    Private Sub mnuMoveTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMoveTop.Click
        With c1FlexGrid
            If .Row >= .Rows.Fixed Then
                If .Row <> .Rows.Fixed Then
                    ' Moves the current row to the first data row; ShowCell scrolls it into view
                    ' and Focus returns keyboard focus to the grid after the menu click.
                    .Rows(.Row).Move(.Rows.Fixed)
                    .ShowCell(.Row, mCols.DataItem)
                    .Focus()
                    mParent.ProfileChanged = True
                End If
            End If
        End With
    End Sub

    Private Sub mnuMoveUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMoveUp.Click
        With c1FlexGrid
            If .Row >= .Rows.Fixed Then
                If .Row <> .Rows.Fixed Then
                    .Rows(.Row).Move(.Row - 1)
                    .ShowCell(.Row, mCols.DataItem)
                    .Focus()
                    mParent.ProfileChanged = True
                End If
            End If
        End With
    End Sub

    Private Sub mnuMoveDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMoveDown.Click
        With c1FlexGrid
            If .Row >= .Rows.Fixed Then
                ' The last row cannot move down, so nothing changes and the profile is not marked.
                If .Row <> .Rows.Count - 1 Then
                    .Rows(.Row).Move(.Row + 1)
                    .ShowCell(.Row, mCols.DataItem)
                    .Focus()
                    mParent.ProfileChanged = True
                End If
            End If
        End With
    End Sub

    Private Sub mnuMoveBottom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMoveBottom.Click
        With c1FlexGrid
            If .Row >= .Rows.Fixed Then
                If .Row <> .Rows.Count - 1 Then
                    .Rows(.Row).Move(.Rows.Count - 1)
                    .ShowCell(.Row, mCols.DataItem)
                    .Focus()
                    mParent.ProfileChanged = True
                End If
            End If
        End With
    End Sub

    Private Sub mnuSaveProfile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSaveProfile.Click
        ' Saving itself is done by the parent; the Save As handler below passes True instead of
        ' False.
        mParent.SaveProfile(False)
    End Sub

    Private Sub mnuSaveProfileAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSaveProfileAs.Click
        mParent.SaveProfile(True)
    End Sub

#End Region

#Region "Button Events"


    ''' <summary>
    ''' Uses the menu handlers, so a click with no current data row does nothing; focus is then
    ''' given back to the grid.
    ''' </summary>
    Private Sub btnMoveDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveDown.Click
        mnuMoveDown_Click(Me, Nothing)
        c1FlexGrid.Focus()
    End Sub

    Private Sub btnMoveUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        mnuMoveUp_Click(Me, Nothing)
        c1FlexGrid.Focus()
    End Sub

#End Region

End Class
