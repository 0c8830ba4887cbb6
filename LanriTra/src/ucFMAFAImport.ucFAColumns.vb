Public Class ucFAColumns

    ''' <summary>
    ''' Column indexes of the grid: DataItem holds the shown text and Fixed is a hidden cell that is
    ''' nonzero for a column that cannot be removed from the worksheet. The same values also index
    ''' mParent.tjfgColumns, where index 0 is the available list and index 1 is the worksheet list.
    ''' </summary>
    Public Enum mCols
        DataItem
        Fixed
    End Enum

    Private Enum MouseUpDownDrag
        MouseUp
        MouseDown
        MouseDrag
    End Enum

    Public Event Changed()
    Public Event Drag(ByVal Action As Integer)

    Private mMouse As MouseUpDownDrag
    ''' <summary>
    ''' Parent control shared by both instances of this panel; its DragGrid, DragItem and InsertRow
    ''' fields carry drag and insert state from one list to the other.
    ''' </summary>
    Private mParent As ucFMAFAImport
    ''' <summary>
    ''' Sets the role of this instance: True for the worksheet list, which can reorder and remove;
    ''' False for the available list, which can only move items across.
    ''' </summary>
    Private mblnWorksheetColumns As Boolean = False

    ''' <summary>
    ''' Must be called before any other member, because nearly every method reads mParent and the
    ''' role flag set here. The parent is passed as Object and converted on assignment.
    ''' </summary>
    Friend Sub Initialise(ByVal Parent As Object, ByVal WorksheetColumns As Boolean)

        mParent = Parent
        mblnWorksheetColumns = WorksheetColumns

        Call SetBackColour(Me)

        With Me.c1FlexGrid

            .Styles.Alternate.BackColor = FMAGridAltColour(30)

            .Rows(0).Height = 28

            ' Each role shows only its own buttons and menu items; the hidden ones stay hidden, so
            ' their handlers are reached only through code paths that check the role again.
            If mblnWorksheetColumns Then

                .Rows(0).Item(mCols.DataItem) = LGS("litWorksheetColumns", "Worksheet Columns")

                Me.mnuMoveToWorksheet.Visible = False

                Me.pnlGridLineLeft.Visible = True
                Me.btnMoveLeft.BringToFront()
                Me.btnMoveLeft.Visible = True
                Me.btnMoveLeft.BackColor = FMAGridColour()
                Me.btnMoveUp.BringToFront()
                Me.btnMoveUp.Visible = True
                Me.btnMoveUp.BackColor = FMAGridColour()
                Me.btnMoveDown.BringToFront()
                Me.btnMoveDown.Visible = True
                Me.btnMoveDown.BackColor = FMAGridColour()

            Else

                .Rows(0).Item(mCols.DataItem) = LGS("litAvailData", "Available Data Items")

                Me.sepMove.Visible = False
                Me.mnuMoveUp.Visible = False
                Me.mnuMoveDown.Visible = False
                Me.mnuRemoveFromWorksheet.Visible = False

                Me.btnMoveRight.BringToFront()
                Me.btnMoveRight.Visible = True
                Me.btnMoveRight.BackColor = FMAGridColour()

            End If

            ' The Fixed column only stores data, so it is hidden in both roles.
            .Cols(mCols.Fixed).Visible = False

        End With

        Me.mnuRemoveFromWorksheet.Text = LGS("litRemoveFromWorksheet", "Remove from Worksheet")
        Me.mnuMoveToWorksheet.Text = LGS("litMoveToWorksheet", "Move to Worksheet")

        If mblnWorksheetColumns Then
            Me.mnuSelectAll.Text = LGS("litRemoveAll", "Remove all from Worksheet")
        Else
            Me.mnuSelectAll.Text = LGS("litMoveAll", "Move all to Worksheet")
        End If

        Me.mnuMoveUp.Text = LGS("litMoveUp", "Move Up")
        Me.mnuMoveDown.Text = LGS("litMoveDown", "Move Down")

        With Me.ToolTip

            ' Tooltips reuse the menu texts so buttons and menu items read the same after
            ' translation.
            .SetToolTip(Me.btnMoveRight, Me.mnuMoveToWorksheet.Text)
            .SetToolTip(Me.btnMoveLeft, Me.mnuRemoveFromWorksheet.Text)
            .SetToolTip(Me.btnMoveUp, Me.mnuMoveUp.Text)
            .SetToolTip(Me.btnMoveDown, Me.mnuMoveDown.Text)

        End With

    End Sub

    Friend Sub Clear()

        With Me.c1FlexGrid
            ' Cutting the row count back to the fixed count removes every data row and keeps the
            ' header.
            .Rows.Count = .Rows.Fixed
            .Row = -1 'No selection
        End With

        Me.btnMoveRight.Enabled = False
        Me.btnMoveLeft.Enabled = False
        Me.btnMoveUp.Enabled = False
        Me.btnMoveDown.Enabled = False

    End Sub

    ''' <summary>
    ''' Position rule: with Insert the item goes before the first row whose UserData is larger,
    ''' which keeps returned items in UserData order; for example, inserting 7 into rows holding 2,
    ''' 5 and 9 places it before 9. Otherwise a positive mParent.InsertRow from a drop is used; if
    ''' neither applies, the item is appended.
    ''' </summary>
    Friend Sub AddItem(ByVal Text As String, ByVal UserData As Integer, Optional ByVal Insert As Boolean = False, Optional ByVal Fixed As Integer = 0)

        Dim lngRow As Integer = 0

        With Me.c1FlexGrid

            If Insert Then
                For i As Integer = .Rows.Fixed To .Rows.Count - 1
                    If .Rows(i).UserData > UserData Then
                        lngRow = i
                        Exit For
                    End If
                Next i

            ElseIf mParent.InsertRow > 0 Then
                lngRow = mParent.InsertRow
                ' Incrementing after each insert keeps several dropped items in their original
                ' order, one after another.
                mParent.InsertRow += 1

            End If

            ' Row 0 is the header, so 0 can mean "append" here.
            If lngRow > 0 Then
                .AddItem(Text, lngRow)
            Else
                .AddItem(Text)
                lngRow = .Rows.Count - 1
            End If

            .Rows(lngRow).Item(mCols.Fixed) = Fixed
            .Rows(lngRow).UserData = UserData

            .Row = -1

            ' Up and down are enabled only once there are at least two data rows to reorder.
            If .Rows.Count > (.Rows.Fixed + 1) Then
                Me.btnMoveUp.Enabled = True
                Me.btnMoveDown.Enabled = True
            End If

            Me.btnMoveRight.Enabled = True
            Me.btnMoveLeft.Enabled = True

        End With

    End Sub

    ''' <summary>
    ''' Removes only the first row whose UserData matches, then stops.
    ''' </summary>
    Friend Sub RemoveItem(ByVal UserData As Integer)

        Dim i As Integer
        With Me.c1FlexGrid
            For i = .Rows.Fixed To .Rows.Count - 1
                If .Rows(i).UserData = UserData Then
                    .RemoveItem(i)
                    Return
                End If
            Next i
        End With

    End Sub

    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        With Me
            ' The grid stops one pixel short of the right edge so the right line panel stays
            ' visible there; the left line is sized only in the worksheet role, where it is shown.
            Me.c1FlexGrid.SetBounds(0, 0, .DisplayRectangle.Width - 1, .DisplayRectangle.Height)
            If mblnWorksheetColumns Then
                Me.pnlGridLineLeft.SetBounds(0, 0, Me.pnlGridLineLeft.Width, .DisplayRectangle.Height)
            End If
            Me.pnlGridLineRight.SetBounds(.DisplayRectangle.Width - 1, 0, Me.pnlGridLineRight.Width, .DisplayRectangle.Height)
        End With

    End Sub

    Private Sub c1FlexGrid_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1FlexGrid.DragLeave
        'Hides the 'insertion' point
        Call DragOverRow(-1)
    End Sub

    Friend Sub c1FlexGrid_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1FlexGrid.Resize

        With Me.c1FlexGrid
            ' The single data column fills the grid's client width, then the buttons are laid out
            ' leftward from the grid's right edge.
            .Cols.Item(mCols.DataItem).Width = .DisplayRectangle.Width
            Me.btnMoveDown.SetBounds(.Left + .Width - Me.btnMoveDown.Width - 24, .Top + 1, Me.btnMoveDown.Width, Me.btnMoveDown.Height)
            Me.btnMoveUp.SetBounds(Me.btnMoveDown.Left - Me.btnMoveUp.Width - 1, .Top + 1, Me.btnMoveUp.Width, Me.btnMoveUp.Height)
            Me.btnMoveLeft.SetBounds(Me.btnMoveUp.Left - Me.btnMoveLeft.Width - 5, .Top + 1, Me.btnMoveLeft.Width, Me.btnMoveLeft.Height)
            ' The right arrow takes the down button's place; only one of them is visible in a
            ' given role.
            Me.btnMoveRight.SetBounds(Me.btnMoveDown.Left, Me.btnMoveDown.Top, Me.btnMoveRight.Width, Me.btnMoveRight.Height)
        End With

    End Sub

    Private Sub c1FlexGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c1FlexGrid.KeyDown

        ' Delete removes items only in the worksheet list; Ctrl+A selects everything and then
        ' moves or removes it all through mnuSelectAll_Click.
        If e.KeyCode = Keys.Delete Then
            If mblnWorksheetColumns Then
                mnuRemoveFromWorksheet_Click(Me, Nothing)
            End If
        ElseIf e.Control And (e.KeyCode = Keys.A) Then
            mnuSelectAll_Click(Me, Nothing)
        End If

    End Sub

    Private Sub c1FlexGrid_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles c1FlexGrid.MouseMove

        With Me.c1FlexGrid
            ' A drag starts only while the left button is held over a current data row.
            If .Row >= .Rows.Fixed AndAlso e.Button = Windows.Forms.MouseButtons.Left Then
                If mblnWorksheetColumns Then
                    ' In the worksheet list the drag carries just the row under the pointer, which
                    ' the drop handler then reorders; a pointer over the header ends the drag
                    ' before it starts.
                    Dim lngTemp As Integer = .HitTest(e.X, e.Y).Row
                    If lngTemp >= .Rows.Fixed Then
                        .Select(lngTemp, 0)
                    Else : Exit Sub
                    End If
                End If
                ' The parent records which list and item are being dragged, so the target can tell
                ' where the drop came from. DoDragDrop returns only after the drop or cancel.
                mParent.DragGrid = Me.Name
                mParent.DragItem = .Rows(.Row).UserData
                .DoDragDrop(.Selection, DragDropEffects.Move)
            End If
        End With

    End Sub

    Private Sub c1FlexGrid_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles c1FlexGrid.DragDrop
        'Have dropped onto grid
        With Me.c1FlexGrid

            ' Drops are accepted in three cases only: reordering within the worksheet, available
            ' to worksheet, and worksheet to available. The literal names must equal the Name
            ' values of the two instances.
            If (mParent.DragGrid = Me.Name And mblnWorksheetColumns) Or (mParent.DragGrid = "tjfgColumns_0" And mblnWorksheetColumns) Or (mParent.DragGrid = "tjfgColumns_1" And Not mblnWorksheetColumns) Then

                Dim mousepos As Point = .PointToClient(New Point(e.X, e.Y))
                Dim lngRow As Integer = .HitTest(mousepos.X, mousepos.Y).Row '-1 is returned when clicked below grid
                ' A drop on the header is treated as a drop on the first data row.
                If lngRow >= 0 And lngRow < .Rows.Fixed Then
                    lngRow = 1
                End If

                If mParent.DragGrid = Me.Name Then
                    If .Row >= .Rows.Fixed Then
                        Dim lngRowSelected As Integer = .Row
                        ' Clearing the range and restoring the row collapses a multi-row selection
                        ' to the dragged row.
                        .Select(New C1.Win.C1FlexGrid.CellRange)
                        .Row = lngRowSelected
                        ' A drop below the last row moves the item to the end. When moving
                        ' downward the target is one less, because removing the row shifts the
                        ' rows beneath it up: dragging row 2 onto row 5 moves it to index 4, just
                        ' above the old row 5, where the marker was drawn.
                        If lngRow < 0 Then
                            lngRow = .Rows.Count - 1
                        ElseIf lngRow > .Row Then
                            lngRow -= 1
                        End If
                        .Rows(.Row).Move(lngRow)
                        Windows.Forms.Application.DoEvents()
                        .Row = lngRow
                        RaiseEvent Changed()
                    Else : Exit Sub
                    End If

                ElseIf mParent.DragGrid = "tjfgColumns_0" Then
                    ' The available list's move handler calls AddItem on this grid, which uses
                    ' InsertRow as the start position; resetting it to 0 afterwards stops later
                    ' adds from using a stale position.
                    mParent.InsertRow = lngRow
                    mParent.tjfgColumns(mCols.DataItem).mnuMoveToWorksheet_Click(Me, Nothing)
                    Windows.Forms.Application.DoEvents()
                    mParent.InsertRow = 0

                ElseIf mParent.DragGrid = "tjfgColumns_1" Then
                    ' Items returned to the available list go into UserData order, so the drop
                    ' position there is ignored.
                    mParent.tjfgColumns(mCols.Fixed).mnuRemoveFromWorksheet_Click(Me, Nothing)

                End If

                Call DragOverRow() 'Clear cell highlight, if applicable

            Else : Exit Sub

            End If

        End With

    End Sub

    Private Sub c1FlexGrid_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles c1FlexGrid.DragOver

        ' The effect starts as None, so a drag from any other source shows the no-drop cursor.
        e.Effect = DragDropEffects.None

        If (mParent.DragGrid = Me.Name And mblnWorksheetColumns) Or (mParent.DragGrid = "tjfgColumns_0" And mblnWorksheetColumns) Or (mParent.DragGrid = "tjfgColumns_1" And Not mblnWorksheetColumns) Then

            e.Effect = DragDropEffects.Move

            If Me.mblnWorksheetColumns Then

                With Me.c1FlexGrid

                    Dim mousepos As Point = .PointToClient(New Point(e.X, e.Y))
                    Dim lngRow As Integer = .HitTest(mousepos.X, mousepos.Y).Row

                    ' A pointer below the last row maps to Rows.Count, which puts the marker under
                    ' the last row.
                    If lngRow = -1 Then lngRow = .Rows.Count

                    Call DragOverRow(lngRow)

                End With

            ElseIf mParent.DragGrid = mParent.tjfgColumns(mCols.Fixed).Name Then
                ' When a worksheet item is dragged over the available list, the worksheet's marker
                ' is cleared.
                mParent.tjfgColumns(mCols.Fixed).DragOverRow() 'Clear

            End If

        End If

    End Sub

    ''' <summary>
    ''' Draws the insertion marker on the row above Row, which is where a drop would land. Every
    ''' other data row gets the plain style, so the default of -1 matches no row and clears the
    ''' marker. Does nothing in the available role.
    ''' </summary>
    Sub DragOverRow(Optional ByVal Row As Integer = -1)
        'Make up the grid line to show cell has been dropped onto it
        If Not Me.mblnWorksheetColumns Then Exit Sub

        With Me.c1FlexGrid

            Dim Styles(1) As C1.Win.C1FlexGrid.CellStyle
            Styles(0) = .Styles.Add("offRow")
            Styles(0).Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
            Styles(0).Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Horizontal
            Styles(0).Border.Color = SystemColors.Control
            Styles(0).Border.Width = 1

            Styles(1) = .Styles.Add("onRow")
            Styles(1).Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
            Styles(1).Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Horizontal
            Styles(1).Border.Color = SystemColors.Highlight
            Styles(1).Border.Width = 2

            For i As Integer = .Rows.Fixed To .Rows.Count - 1
                For j As Integer = 0 To .Cols.Count - 1
                    If i = (Row - 1) Then
                        .SetCellStyle(i, j, Styles(1))
                    Else
                        .SetCellStyle(i, j, Styles(0))
                    End If
                Next j
            Next i

        End With

    End Sub

    Private Sub c1FlexGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1FlexGrid.DoubleClick

        With Me.c1FlexGrid

            If .Row >= .Rows.Fixed Then

                ' Double-click is a shortcut only in the available list, where it moves the
                ' selection to the worksheet.
                If Not mblnWorksheetColumns Then
                    mnuMoveToWorksheet_Click(Me, Nothing)
                End If

            End If

        End With

    End Sub

    ''' <summary>
    ''' Linear search of the data rows by UserData.
    ''' </summary>
    Friend Function IsColumn(ByVal UserData As Integer) As Boolean

        With Me.c1FlexGrid

            For i As Integer = .Rows.Fixed To .Rows.Count - 1
                If .Rows(i).UserData = UserData Then
                    Return True
                End If
            Next i

        End With

        Return False

    End Function

    ''' <summary>
    ''' Rebuilds the parent's mCols array in current row order from each row's UserData. The empty
    ''' array has an upper bound of -1, so the first ReDim makes index 0.
    ''' </summary>
    Friend Sub ResetCols()

        'Re-initialises mCols() so it reflects the new selection 
        mParent.mCols = New ucFMAFAImport.mCol() {}

        With Me.c1FlexGrid
            For i As Integer = .Rows.Fixed To .Rows.Count - 1
                ReDim Preserve mParent.mCols(UBound(Me.mParent.mCols) + 1)
                mParent.mCols(UBound(mParent.mCols)).Item = .Rows(i).UserData
            Next i
        End With

    End Sub

    ''' <summary>
    ''' With no row given, reads the current row; with no current data row it returns Nothing, which
    ''' an Integer result turns into 0.
    ''' </summary>
    Friend Function UserData(Optional ByVal Row As Integer = -1) As Integer

        If Row = -1 Then
            If Me.c1FlexGrid.Row > 0 Then
                Row = Me.c1FlexGrid.Row
            Else : Return Nothing
            End If
        End If

        Return Me.c1FlexGrid.Rows(Row).UserData

    End Function

    Friend ReadOnly Property RowsFixed() As Integer
        Get
            Return Me.c1FlexGrid.Rows.Fixed
        End Get
    End Property

    Friend ReadOnly Property RowsCount() As Integer
        Get
            Return Me.c1FlexGrid.Rows.Count
        End Get
    End Property

    Friend ReadOnly Property ColsCount() As Integer
        Get
            Return (Me.c1FlexGrid.Rows.Count - 1 - Me.c1FlexGrid.Rows.Fixed)
        End Get
    End Property

    Friend ReadOnly Property ColsSelected() As Integer
        Get
            Dim lngSelection As Integer = 0
            With Me.c1FlexGrid
                For i As Integer = .Rows.Fixed To .Rows.Count - 1
                    lngSelection += 1
                Next i
            End With

            Return lngSelection
        End Get
    End Property

    ''' <summary>
    ''' True only when the selection covers exactly one row.
    ''' </summary>
    Friend ReadOnly Property CopyRow() As Boolean
        Get
            With Me.c1FlexGrid
                If .Row < .Rows.Fixed Then
                    Return False
                Else
                    Return .Selection.TopRow = .Selection.BottomRow
                End If
            End With
        End Get
    End Property

    Private Sub ContextMenuStrip_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles PopupMenu.Opening

        ' Everything starts disabled and is enabled only when a data row is current. Which items
        ' the menu shows was fixed by the role in Initialise.
        Me.mnuMoveToWorksheet.Enabled = False
        Me.mnuRemoveFromWorksheet.Enabled = False
        Me.mnuMoveUp.Enabled = False
        Me.mnuMoveDown.Enabled = False

        With Me.c1FlexGrid
            Me.mnuSelectAll.Enabled = (.Rows.Count > .Rows.Fixed)
            If .Row >= .Rows.Fixed Then
                Me.mnuMoveToWorksheet.Enabled = True
                Me.mnuRemoveFromWorksheet.Enabled = True
                ' Up is enabled when the selection does not start at the first data row, and Down
                ' when it does not end at the last row.
                Me.mnuMoveUp.Enabled = (.Selection.TopRow > .Rows.Fixed)
                Me.mnuMoveDown.Enabled = (.Selection.BottomRow < .Rows.Count - 1)
            Else : Exit Sub
            End If
        End With

    End Sub

    ''' <summary>
    ''' Friend because the worksheet instance calls it on the available instance when an item is
    ''' dropped on the worksheet.
    ''' </summary>
    Friend Sub mnuMoveToWorksheet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMoveToWorksheet.Click

        Dim lngRow As Integer = 0

        With Me.c1FlexGrid

            ' Flag array indexed by row; one extra slot beyond the last index does no harm.
            Dim RowsToMove(.Rows.Count) As Integer

            If Not mblnWorksheetColumns AndAlso .Row >= .Rows.Fixed Then

                ' Rows are added top-down so they keep their order in the worksheet, including a
                ' run inserted at a drop position.
                For intRow As Integer = .Rows.Fixed To .Rows.Count - 1
                    If .Rows(intRow).Selected Then
                        mParent.tjfgColumns(mCols.Fixed).AddItem(.Rows(intRow).Item(0), .Rows(intRow).UserData)
                        RowsToMove(intRow) = 1
                    End If
                Next intRow

                ' Removing bottom-up keeps the lower row indexes valid, and leaves lngRow at the
                ' lowest removed row.
                For intRow As Integer = .Rows.Count - 1 To .Rows.Fixed Step -1
                    If RowsToMove(intRow) = 1 Then
                        lngRow = intRow
                        .RemoveItem(intRow)
                    End If
                Next intRow

                Windows.Forms.Application.DoEvents()

                ' The new current row is the first row after the removed block; if the block
                ' reached the end it is the new last row. For example, with five rows and rows 4
                ' and 5 removed, lngRow is 4, which equals the new count, so row 3 becomes
                ' current.
                If .Rows.Fixed = .Rows.Count Then
                    .Row = -1 'No selection
                ElseIf lngRow = .Rows.Count Then
                    .Row = .Rows.Count - 1
                Else
                    .Row = lngRow
                End If

                .Select(.Row, 0)

                Call DragOverRow()
                ' Both grids are resized again because their row counts changed.
                c1FlexGrid_Resize(Me, Nothing)

                mParent.tjfgColumns(mCols.Fixed).c1FlexGrid_Resize(Me, Nothing)
                RaiseEvent Changed()

            Else : Exit Sub

            End If

        End With

    End Sub

    Friend Sub mnuRemoveFromWorksheet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRemoveFromWorksheet.Click

        Dim lngRow As Integer = 0

        With Me.c1FlexGrid

            Dim RowsToMove(.Rows.Count) As Integer

            If mblnWorksheetColumns AndAlso .Row >= .Rows.Fixed Then

                For intRow As Integer = .Rows.Fixed To .Rows.Count - 1
                    ' Rows whose Fixed cell is nonzero are skipped, so they stay in the worksheet
                    ' even when selected.
                    If .Rows(intRow).Selected And .Rows(intRow).Item(mCols.Fixed) = 0 Then
                        ' Insert is True, so each item goes back into UserData order in the
                        ' available list.
                        mParent.tjfgColumns(mCols.DataItem).AddItem(.Rows(intRow).Item(mCols.DataItem), .Rows(intRow).UserData, True)
                        RowsToMove(intRow) = 1
                    End If
                Next intRow

                For intRow As Integer = .Rows.Count - 1 To .Rows.Fixed Step -1
                    If RowsToMove(intRow) = 1 Then
                        lngRow = intRow
                        .RemoveItem(intRow)
                    End If
                Next intRow

                Windows.Forms.Application.DoEvents()

                If .Rows.Fixed = .Rows.Count Then
                    .Row = -1 'No selection
                ElseIf lngRow = .Rows.Count Then
                    .Row = .Rows.Count - 1
                Else
                    .Row = lngRow
                End If

                .Select(.Row, 0)

                Call DragOverRow()
                c1FlexGrid_Resize(Me, Nothing)

                mParent.tjfgColumns(mCols.DataItem).c1FlexGrid_Resize(Me, Nothing)
                RaiseEvent Changed()

            Else : Exit Sub

            End If

        End With

    End Sub

    ''' <summary>
    ''' Selects every data row and then moves or removes them all in one step; fixed rows still stay
    ''' in the worksheet. With no data rows the handler it calls exits without doing anything.
    ''' </summary>
    Private Sub mnuSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click

        With Me.c1FlexGrid
            If .Rows.Count > .Rows.Fixed Then
                .Select(.Rows.Fixed, 0, .Rows.Count - 1, .Cols.Count - 1)
                .ShowCell(.Rows.Fixed, 0)
            End If
        End With

        If mblnWorksheetColumns Then
            mnuRemoveFromWorksheet_Click(sender, e)
        Else
            mnuMoveToWorksheet_Click(sender, e)
        End If

    End Sub

    Private Sub mnuMoveUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMoveUp.Click

        If mblnWorksheetColumns Then
            With Me.c1FlexGrid
                'Restricts vertical movement of selected items to worksheet columns
                If .Row >= .Rows.Fixed Then
                    If .Selection.TopRow <> .Rows.Fixed Then
                        ' Moving the row above the block to the block's bottom index shifts the
                        ' whole block up one row and keeps its order: with rows 3 to 4 selected,
                        ' row 2 goes to index 4.
                        .Rows(.Selection.TopRow - 1).Move(.Selection.BottomRow)
                        .ShowCell(.Selection.TopRow, 0)
                        .Focus()
                    Else : Exit Sub
                    End If
                End If
            End With
        End If

    End Sub

    Private Sub mnuMoveDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMoveDown.Click

        If mblnWorksheetColumns Then
            With Me.c1FlexGrid
                'Restricts vertical movement of selected items to worksheet columns
                If .Row >= .Rows.Fixed Then
                    If .Selection.BottomRow <> .Rows.Count - 1 Then
                        ' The mirror of Move Up: the row below the block goes to the block's top
                        ' index.
                        .Rows(.Selection.BottomRow + 1).Move(.Selection.TopRow)
                        .ShowCell(.Selection.BottomRow, 0)
                        .Focus()
                    Else : Exit Sub
                    End If
                End If
            End With
        End If

    End Sub

    Private Sub btnMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveDown.Click
        ' Focus returns to the grid after each button so the keyboard keeps working on the list.
        mnuMoveDown_Click(Me, Nothing)
        Me.c1FlexGrid.Focus()
    End Sub

    Private Sub btnMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        mnuMoveUp_Click(Me, Nothing)
        Me.c1FlexGrid.Focus()
    End Sub

    Private Sub btnMoveRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveRight.Click
        mnuMoveToWorksheet_Click(Me, Nothing)
        Me.c1FlexGrid.Focus()
    End Sub

    Private Sub btnMoveLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveLeft.Click
        mnuRemoveFromWorksheet_Click(Me, Nothing)
        Me.c1FlexGrid.Focus()
    End Sub

    Private Sub btnMove_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveLeft.MouseHover, btnMoveRight.MouseHover, btnMoveUp.MouseHover, btnMoveDown.MouseHover
        ' The sender is late-bound; the border shows only while the pointer is over a move button.
        sender.FlatAppearance.BorderSize = 1
    End Sub

    Private Sub btnMove_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveLeft.MouseLeave, btnMoveRight.MouseLeave, btnMoveUp.MouseLeave, btnMoveDown.MouseLeave
        sender.FlatAppearance.BorderSize = 0
    End Sub

End Class
