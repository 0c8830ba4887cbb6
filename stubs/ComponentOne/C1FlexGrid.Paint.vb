' Stand-in for ComponentOne C1FlexGrid: layout, scrolling, drawing, mouse and keys of the grid control
' (see C1FlexGrid.vb). Written from the callers; see the README ("Stand-ins").
Namespace C1.Win.C1FlexGrid

    Partial Public Class C1FlexGrid

        Public Event OwnerDrawCell As OwnerDrawCellEventHandler

        Private WithEvents mVsb As VScrollBar
        Private WithEvents mHsb As HScrollBar
        Private mRowPos() As Integer = {0}
        Private mColPos() As Integer = {0}
        Private mLayoutDirty As Boolean = True
        Private mScrollX As Integer
        Private mScrollY As Integer
        Private mMouseRow As Integer = -1
        Private mMouseCol As Integer = -1
        Private mScrollBars As ScrollBars = ScrollBars.Both
        Private mDownCell As Point = New Point(-1, -1)
        Private mResizeCol As Integer = -1
        Private mResizeStartX As Integer
        Private mDragging As Boolean
        Private mSearch As String = ""
        Private mSearchTime As Date

        Private Sub InitPainting()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.Selectable, True)
            mVsb = New VScrollBar With {.Visible = False}
            mHsb = New HScrollBar With {.Visible = False}
            Controls.Add(mVsb)
            Controls.Add(mHsb)
            BackColor = SystemColors.Window
        End Sub

#Region " Layout "
        Friend Sub LayoutChanged()
            mLayoutDirty = True
            If mRedraw AndAlso mInit = 0 Then
                UpdateScrollBars()
                Invalidate()
            End If
        End Sub
        Private Sub EnsureLayout()
            If Not mLayoutDirty Then Return
            mLayoutDirty = False
            ReDim mRowPos(mRows.Count)
            For i As Integer = 0 To mRows.Count - 1
                mRowPos(i + 1) = mRowPos(i) + mRows(i).HeightDisplay
            Next
            ReDim mColPos(mCols.Count)
            For i As Integer = 0 To mCols.Count - 1
                mColPos(i + 1) = mColPos(i) + mCols(i).WidthDisplay
            Next
        End Sub
        Friend Function RowTop(row As Integer) As Integer
            EnsureLayout()
            Return mRowPos(row)
        End Function
        Friend Function ColLeft(col As Integer) As Integer
            EnsureLayout()
            Return mColPos(col)
        End Function
        Private ReadOnly Property PinnedRows As Integer
            Get
                Return Math.Min(mRows.Fixed + mRows.Frozen, mRows.Count)
            End Get
        End Property
        Private ReadOnly Property PinnedCols As Integer
            Get
                Return Math.Min(mCols.Fixed + mCols.Frozen, mCols.Count)
            End Get
        End Property
        Private ReadOnly Property BorderWidth As Integer
            Get
                Return If(BorderStyle = Util.BaseControls.BorderStyleEnum.None, 0, 1)
            End Get
        End Property
        ''' <summary>The area that shows cells: the client area less the border and scroll bars.</summary>
        Private Function CellArea() As Rectangle
            Dim b As Integer = BorderWidth
            Dim w As Integer = ClientSize.Width - 2 * b - If(mVsb.Visible, mVsb.Width, 0)
            Dim h As Integer = ClientSize.Height - 2 * b - If(mHsb.Visible, mHsb.Height, 0)
            Return New Rectangle(b, b, Math.Max(0, w), Math.Max(0, h))
        End Function
        Public ReadOnly Property ScrollableRectangle As Rectangle
            Get
                Dim a As Rectangle = CellArea()
                Return New Rectangle(0, 0, a.Width, a.Height)
            End Get
        End Property
        Public Property ScrollBars As ScrollBars
            Get
                Return mScrollBars
            End Get
            Set(value As ScrollBars)
                mScrollBars = value
                LayoutChanged()
            End Set
        End Property
        Public ReadOnly Property ScrollBarsVisible As ScrollBars
            Get
                Return If(mVsb.Visible, ScrollBars.Vertical, ScrollBars.None) Or If(mHsb.Visible, ScrollBars.Horizontal, ScrollBars.None)
            End Get
        End Property
        ''' <summary>The scroll offset, as a point of zero or negative coordinates.</summary>
        Public Property ScrollPosition As Point
            Get
                Return New Point(-mScrollX, -mScrollY)
            End Get
            Set(value As Point)
                SetScroll(-value.X, -value.Y)
            End Set
        End Property
        Private Sub SetScroll(x As Integer, y As Integer)
            EnsureLayout()
            Dim a As Rectangle = CellArea()
            Dim maxY As Integer = Math.Max(0, mRowPos(mRows.Count) - a.Height)
            Dim maxX As Integer = Math.Max(0, mColPos(mCols.Count) - a.Width)
            x = Math.Max(0, Math.Min(x, maxX))
            y = Math.Max(0, Math.Min(y, maxY))
            If x = mScrollX AndAlso y = mScrollY Then Return
            ' BeforeScroll gets the top-left scrollable cell from before the scroll as both
            ' OldRange and NewRange; in C1FlexGrid, NewRange gives the range that will show after
            ' the scroll.
            Dim oldRange As New CellRange(Me, TopRow, LeftCol, TopRow, LeftCol)
            Dim be As New RangeEventArgs(oldRange, oldRange)
            RaiseEvent BeforeScroll(Me, be)
            If be.Cancel Then Return
            If mEditor IsNot Nothing Then FinishEditing(False)
            mScrollX = x : mScrollY = y
            If mVsb.Visible Then mVsb.Value = Math.Min(Math.Max(y, mVsb.Minimum), mVsb.Maximum)
            If mHsb.Visible Then mHsb.Value = Math.Min(Math.Max(x, mHsb.Minimum), mHsb.Maximum)
            Invalidate()
        End Sub
        Private Sub UpdateScrollBars()
            If mVsb Is Nothing Then Return
            EnsureLayout()
            Dim b As Integer = BorderWidth
            Dim fullW As Integer = ClientSize.Width - 2 * b
            Dim fullH As Integer = ClientSize.Height - 2 * b
            Dim contentW As Integer = mColPos(mCols.Count)
            Dim contentH As Integer = mRowPos(mRows.Count)
            Dim allowV As Boolean = (mScrollBars And ScrollBars.Vertical) <> 0
            Dim allowH As Boolean = (mScrollBars And ScrollBars.Horizontal) <> 0
            Dim needV As Boolean = allowV AndAlso contentH > fullH
            Dim needH As Boolean = allowH AndAlso contentW > fullW - If(needV, mVsb.Width, 0)
            If Not needV AndAlso needH Then needV = allowV AndAlso contentH > fullH - mHsb.Height
            Dim viewW As Integer = Math.Max(1, fullW - If(needV, mVsb.Width, 0))
            Dim viewH As Integer = Math.Max(1, fullH - If(needH, mHsb.Height, 0))
            mVsb.Visible = needV
            mHsb.Visible = needH
            If needV Then
                mVsb.SetBounds(b + viewW, b, mVsb.Width, viewH)
                mVsb.Minimum = 0
                mVsb.LargeChange = Math.Max(1, viewH - mRowPos(PinnedRows))
                mVsb.SmallChange = mRows.DefaultSize
                mVsb.Maximum = Math.Max(0, contentH - mRowPos(PinnedRows)) - 1 + 0
                mVsb.Maximum = Math.Max(mVsb.Maximum, 0)
            End If
            If needH Then
                mHsb.SetBounds(b, b + viewH, viewW, mHsb.Height)
                mHsb.Minimum = 0
                mHsb.LargeChange = Math.Max(1, viewW - mColPos(PinnedCols))
                mHsb.SmallChange = 20
                mHsb.Maximum = Math.Max(0, contentW - mColPos(PinnedCols)) - 1
                mHsb.Maximum = Math.Max(mHsb.Maximum, 0)
            End If
            Dim maxY As Integer = If(needV, Math.Max(0, contentH - viewH), 0)
            Dim maxX As Integer = If(needH, Math.Max(0, contentW - viewW), 0)
            mScrollY = Math.Min(mScrollY, maxY)
            mScrollX = Math.Min(mScrollX, maxX)
            If needV Then mVsb.Value = Math.Min(mScrollY, mVsb.Maximum)
            If needH Then mHsb.Value = Math.Min(mScrollX, mHsb.Maximum)
        End Sub
        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            LayoutChanged()
        End Sub
        Private Sub mVsb_Scroll(sender As Object, e As ScrollEventArgs) Handles mVsb.Scroll
            SetScroll(mScrollX, e.NewValue)
        End Sub
        Private Sub mHsb_Scroll(sender As Object, e As ScrollEventArgs) Handles mHsb.Scroll
            SetScroll(e.NewValue, mScrollY)
        End Sub

        ''' <summary>The first scrollable row shown at the top.</summary>
        Public Property TopRow As Integer
            Get
                EnsureLayout()
                For r As Integer = PinnedRows To mRows.Count - 1
                    If mRowPos(r + 1) - mRowPos(PinnedRows) > mScrollY Then Return r
                Next
                Return Math.Max(PinnedRows, mRows.Count - 1)
            End Get
            Set(value As Integer)
                EnsureLayout()
                If value < PinnedRows OrElse value >= mRows.Count Then Return
                SetScroll(mScrollX, mRowPos(value) - mRowPos(PinnedRows))
            End Set
        End Property
        Public ReadOnly Property BottomRow As Integer
            Get
                EnsureLayout()
                Dim a As Rectangle = CellArea()
                Dim last As Integer = TopRow
                For r As Integer = TopRow To mRows.Count - 1
                    If mRowPos(r) - mScrollY < a.Height Then last = r
                Next
                Return last
            End Get
        End Property
        Public Property LeftCol As Integer
            Get
                EnsureLayout()
                For c As Integer = PinnedCols To mCols.Count - 1
                    If mColPos(c + 1) - mColPos(PinnedCols) > mScrollX Then Return c
                Next
                Return Math.Max(PinnedCols, mCols.Count - 1)
            End Get
            Set(value As Integer)
                EnsureLayout()
                If value < PinnedCols OrElse value >= mCols.Count Then Return
                SetScroll(mColPos(value) - mColPos(PinnedCols), mScrollY)
            End Set
        End Property

        ''' <summary>Scrolls so the cell is in view.</summary>
        Public Sub ShowCell(row As Integer, col As Integer)
            EnsureLayout()
            Dim a As Rectangle = CellArea()
            Dim x As Integer = mScrollX, y As Integer = mScrollY
            If row >= PinnedRows AndAlso row < mRows.Count Then
                Dim top As Integer = mRowPos(row) - mRowPos(PinnedRows)
                Dim bottom As Integer = mRowPos(row + 1) - mRowPos(PinnedRows)
                Dim viewH As Integer = a.Height - mRowPos(PinnedRows)
                If top < y Then y = top
                If bottom > y + viewH Then y = Math.Min(top, bottom - viewH)
            End If
            If col >= PinnedCols AndAlso col < mCols.Count Then
                Dim left As Integer = mColPos(col) - mColPos(PinnedCols)
                Dim right As Integer = mColPos(col + 1) - mColPos(PinnedCols)
                Dim viewW As Integer = a.Width - mColPos(PinnedCols)
                If left < x Then x = left
                If right > x + viewW Then x = Math.Min(left, right - viewW)
            End If
            SetScroll(x, y)
        End Sub

        Private Function RowScreenY(row As Integer) As Integer
            Return CellArea.Top + If(row < PinnedRows, mRowPos(row), mRowPos(row) - mScrollY)
        End Function
        Private Function ColScreenX(col As Integer) As Integer
            Return CellArea.Left + If(col < PinnedCols, mColPos(col), mColPos(col) - mScrollX)
        End Function
        ''' <summary>The cell's rectangle in client coordinates.</summary>
        Public Function GetCellRect(row As Integer, col As Integer) As Rectangle
            EnsureLayout()
            Return New Rectangle(ColScreenX(col), RowScreenY(row), DisplayWidth(col), mRows(row).HeightDisplay)
        End Function
        ''' <summary>A column's drawn width: ExtendLastCol stretches the last visible column to the edge.</summary>
        Private Function DisplayWidth(col As Integer) As Integer
            Dim w As Integer = mCols(col).WidthDisplay
            If ExtendLastCol AndAlso w > 0 Then
                Dim lastVisible As Integer = -1
                For c As Integer = mCols.Count - 1 To 0 Step -1
                    If mCols(c).Visible Then lastVisible = c : Exit For
                Next
                If col = lastVisible Then
                    Dim a As Rectangle = CellArea()
                    Dim extra As Integer = a.Right - (ColScreenX(col) + w)
                    If extra > 0 Then w += extra
                End If
            End If
            Return w
        End Function

        Public Function HitTest(x As Integer, y As Integer) As HitTestInfo
            EnsureLayout()
            Dim a As Rectangle = CellArea()
            If Not a.Contains(x, y) Then Return New HitTestInfo(-1, -1, HitTestTypeEnum.None)
            Dim pr As Integer = PinnedRows, pc As Integer = PinnedCols
            Dim yc As Integer = y - a.Top, xc As Integer = x - a.Left
            Dim row As Integer = If(yc < mRowPos(pr), IndexAt(mRowPos, pr, yc), IndexAt(mRowPos, mRows.Count, yc + mScrollY))
            Dim col As Integer = If(xc < mColPos(pc), IndexAt(mColPos, pc, xc), IndexAt(mColPos, mCols.Count, xc + mScrollX))
            If col < 0 AndAlso ExtendLastCol AndAlso xc >= mColPos(pc) Then
                For c As Integer = mCols.Count - 1 To 0 Step -1
                    If mCols(c).Visible Then col = c : Exit For
                Next
            End If
            ' Only None, ColumnHeader, RowHeader and Cell come back here; C1FlexGrid also reports
            ' other parts of the grid, such as a column's resize edge, a check box or the outline
            ' tree button.
            Dim type As HitTestTypeEnum = HitTestTypeEnum.None
            If row >= 0 AndAlso col >= 0 Then
                type = If(row < mRows.Fixed, HitTestTypeEnum.ColumnHeader, If(col < mCols.Fixed, HitTestTypeEnum.RowHeader, HitTestTypeEnum.Cell))
            End If
            Return New HitTestInfo(row, col, type)
        End Function
        ''' <summary>The row (column) whose span in Pos holds Value, among the first Count; -1 when none.</summary>
        Private Shared Function IndexAt(pos() As Integer, count As Integer, value As Integer) As Integer
            If value < 0 OrElse count <= 0 OrElse value >= pos(count) Then Return -1
            Dim lo As Integer = 0, hi As Integer = count - 1, ans As Integer = -1
            While lo <= hi
                Dim mid As Integer = (lo + hi) \ 2
                If pos(mid) <= value Then
                    ans = mid : lo = mid + 1
                Else
                    hi = mid - 1
                End If
            End While
            Return ans
        End Function
        Public Function HitTest(pt As Point) As HitTestInfo
            Return HitTest(pt.X, pt.Y)
        End Function
        Public ReadOnly Property MouseRow As Integer
            Get
                Return mMouseRow
            End Get
        End Property
        Public ReadOnly Property MouseCol As Integer
            Get
                Return mMouseCol
            End Get
        End Property
#End Region

#Region " Merging "
        ''' <summary>The block of cells drawn as one with (Row, Col): custom merged ranges, or equal neighbours in merging rows/columns.</summary>
        Friend Function GetMergedRange(row As Integer, col As Integer) As CellRange
            Dim one As New CellRange(Me, row, col, row, col)
            Dim mode As AllowMergingEnum = AllowMerging
            If mode = AllowMergingEnum.Custom Then
                For Each m As CellRange In mMerged.List
                    If m.Contains(row, col) Then Return New CellRange(Me, m.TopRow, m.LeftCol, Math.Min(m.BottomRow, mRows.Count - 1), Math.Min(m.RightCol, mCols.Count - 1))
                Next
                Return one
            End If
            Dim isFixed As Boolean = row < mRows.Fixed OrElse col < mCols.Fixed
            ' Spill and Nodes merge nothing here beyond fixed cells; in C1FlexGrid they let long
            ' text run on into empty cells beside it, with Nodes doing so only on node rows.
            If mode = AllowMergingEnum.None OrElse mode = AllowMergingEnum.Spill OrElse mode = AllowMergingEnum.Nodes Then
                If Not (isFixed AndAlso AllowMergingFixed <> AllowMergingEnum.None) Then Return one
            ElseIf mode = AllowMergingEnum.FixedOnly AndAlso Not isFixed Then
                Return one
            End If
            Dim text As String = GetDataDisplay(row, col)
            If text.Length = 0 Then Return one
            ' Free and the Restrict modes all merge equal neighbours the same way here; in
            ' C1FlexGrid the Restrict modes put further limits on which neighbours merge.
            Dim c1 As Integer = col, c2 As Integer = col, r1 As Integer = row, r2 As Integer = row
            If mRows(row).AllowMerging Then
                While c1 - 1 >= 0 AndAlso SameSection(c1 - 1, col, True) AndAlso GetDataDisplay(row, c1 - 1) = text
                    c1 -= 1
                End While
                While c2 + 1 < mCols.Count AndAlso SameSection(c2 + 1, col, True) AndAlso GetDataDisplay(row, c2 + 1) = text
                    c2 += 1
                End While
            End If
            If c1 = c2 AndAlso mCols(col).AllowMerging Then
                While r1 - 1 >= 0 AndAlso SameSection(r1 - 1, row, False) AndAlso GetDataDisplay(r1 - 1, col) = text
                    r1 -= 1
                End While
                While r2 + 1 < mRows.Count AndAlso SameSection(r2 + 1, row, False) AndAlso GetDataDisplay(r2 + 1, col) = text
                    r2 += 1
                End While
            End If
            Return New CellRange(Me, r1, c1, r2, c2)
        End Function
        Private Function SameSection(a As Integer, b As Integer, cols As Boolean) As Boolean
            Dim n As Integer = If(cols, mCols.Fixed, mRows.Fixed)
            If (a < n) <> (b < n) Then Return False
            If Not cols Then Return mRows(a).mIsNode = mRows(b).mIsNode
            Return True
        End Function
#End Region

#Region " Drawing "
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If Not mRedraw Then Return
            EnsureLayout()
            Dim g As Graphics = e.Graphics
            Dim a As Rectangle = CellArea()
            g.Clear(mStyles("EmptyArea").BackColor)
            Dim pr As Integer = PinnedRows, pc As Integer = PinnedCols
            Dim ph As Integer = mRowPos(pr), pw As Integer = mColPos(pc)
            ' Scrollable cells, then the pinned strips, then the corner, each clipped to its area.
            DrawRegion(g, New Rectangle(a.Left + pw, a.Top + ph, a.Width - pw, a.Height - ph), pr, mRows.Count - 1, pc, mCols.Count - 1)
            DrawRegion(g, New Rectangle(a.Left + pw, a.Top, a.Width - pw, Math.Min(ph, a.Height)), 0, pr - 1, pc, mCols.Count - 1)
            DrawRegion(g, New Rectangle(a.Left, a.Top + ph, Math.Min(pw, a.Width), a.Height - ph), pr, mRows.Count - 1, 0, pc - 1)
            DrawRegion(g, New Rectangle(a.Left, a.Top, Math.Min(pw, a.Width), Math.Min(ph, a.Height)), 0, pr - 1, 0, pc - 1)
            g.ResetClip()
            If BorderWidth > 0 Then
                ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            End If
            MyBase.OnPaint(e)
        End Sub

        Private Sub DrawRegion(g As Graphics, clip As Rectangle, rowFrom As Integer, rowTo As Integer, colFrom As Integer, colTo As Integer)
            If clip.Width <= 0 OrElse clip.Height <= 0 OrElse rowFrom > rowTo OrElse colFrom > colTo Then Return
            g.SetClip(clip)
            Dim drawn As New HashSet(Of Long)
            Dim a As Rectangle = CellArea()
            Dim firstRow As Integer = If(rowFrom >= PinnedRows, IndexAt(mRowPos, mRows.Count, clip.Top - a.Top + mScrollY), 0)
            ' A merged block that starts above the clip is drawn from its first row.
            If firstRow > rowFrom AndAlso AllowMerging <> AllowMergingEnum.None Then firstRow = Math.Max(rowFrom, firstRow - 50)
            For r As Integer = Math.Max(rowFrom, firstRow) To rowTo
                Dim h As Integer = mRows(r).HeightDisplay
                If h = 0 Then Continue For
                Dim y As Integer = RowScreenY(r)
                If y + h <= clip.Top Then Continue For
                If y >= clip.Bottom Then Exit For
                For c As Integer = colFrom To colTo
                    Dim w As Integer = DisplayWidth(c)
                    If w = 0 Then Continue For
                    Dim x As Integer = ColScreenX(c)
                    If x + w <= clip.Left Then Continue For
                    If x >= clip.Right Then Exit For
                    Dim m As CellRange = GetMergedRange(r, c)
                    Dim key As Long = CLng(m.TopRow) * 100000L + m.LeftCol
                    If drawn.Contains(key) Then Continue For
                    drawn.Add(key)
                    Dim rc As Rectangle
                    If m.TopRow = m.BottomRow AndAlso m.LeftCol = m.RightCol Then
                        rc = New Rectangle(x, y, w, h)
                    Else
                        Dim right As Integer = ColScreenX(m.RightCol) + DisplayWidth(m.RightCol)
                        Dim bottom As Integer = RowScreenY(m.BottomRow) + mRows(m.BottomRow).HeightDisplay
                        rc = Rectangle.FromLTRB(ColScreenX(m.LeftCol), RowScreenY(m.TopRow), right, bottom)
                    End If
                    DrawCell(g, m.TopRow, m.LeftCol, rc)
                Next
            Next
        End Sub

        Private Function IsCellHighlighted(row As Integer, col As Integer) As Boolean
            If HighLight = HighLightEnum.Never OrElse (HighLight = HighLightEnum.WithFocus AndAlso Not ContainsFocus) Then Return False
            If row < mRows.Fixed OrElse col < mCols.Fixed OrElse mRow < 0 Then Return False
            Select Case SelectionMode
                Case SelectionModeEnum.ListBox
                    Return mSelectedRows.Contains(mRows(row))
                Case SelectionModeEnum.Row, SelectionModeEnum.RowRange
                    Return row >= Math.Min(mRow, mRowSel) AndAlso row <= Math.Max(mRow, mRowSel)
                Case SelectionModeEnum.Cell
                    Return False
                Case Else
                    If row = mRow AndAlso col = mCol Then Return False
                    Return row >= Math.Min(mRow, mRowSel) AndAlso row <= Math.Max(mRow, mRowSel) AndAlso col >= Math.Min(mCol, mColSel) AndAlso col <= Math.Max(mCol, mColSel)
            End Select
        End Function

        Private Sub DrawCell(g As Graphics, row As Integer, col As Integer, rc As Rectangle)
            Dim style As CellStyle = ComposeStyle(row, col)
            If IsCellHighlighted(row, col) Then style.MergeFrom(mStyles.Highlight)
            Dim text As String = GetDataDisplay(row, col)
            Dim img As Image = GetCellImage(row, col)
            Dim chk As CheckEnum = GetCellCheck(row, col)
            If chk <> CheckEnum.None Then text = If(TypeOf GetData(row, col) Is Boolean, "", text)
            ' The background goes first, so what an OwnerDrawCell handler draws stays under the text.
            Dim back As Color = style.BackColor
            Using br As New SolidBrush(back)
                g.FillRectangle(br, rc)
            End Using
            If DrawMode = DrawModeEnum.OwnerDraw Then
                Dim e As New OwnerDrawCellEventArgs(g, row, col, rc, style, text, img)
                RaiseEvent OwnerDrawCell(Me, e)
                If e.Handled Then Return
                text = If(e.Text, "")
                img = e.Image
                If e.Style IsNot style AndAlso e.Style IsNot Nothing Then
                    Dim s As New CellStyle(Nothing, "_display")
                    s.MergeFrom(style)
                    s.MergeFrom(e.Style)
                    style = s
                End If
                If style.BackColor <> back Then
                    Using br As New SolidBrush(style.BackColor)
                        g.FillRectangle(br, rc)
                    End Using
                End If
            End If
            Dim isFixed As Boolean = row < mRows.Fixed OrElse col < mCols.Fixed
            Using pen As New Pen(If(isFixed, SystemColors.ControlDark, Color.FromArgb(220, 220, 220)))
                If style.Border.IsSet Then
                    pen.Color = style.Border.Color
                    pen.Width = Math.Max(1, style.Border.Width)
                End If
                If Not style.Border.IsSet OrElse style.Border.Style <> BorderStyleEnum.None Then
                    Dim dirn As BorderDirEnum = If(style.Border.IsSet, style.Border.Direction, BorderDirEnum.Both)
                    If dirn <> BorderDirEnum.Horizontal Then g.DrawLine(pen, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1)
                    If dirn <> BorderDirEnum.Vertical Then g.DrawLine(pen, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
                End If
            End Using
            Dim inner As Rectangle = Rectangle.FromLTRB(rc.Left + 2, rc.Top + 1, rc.Right - 3, rc.Bottom - 2)
            ' The outline tree: indent and a +/- box on node rows.
            If col = mTree.Column AndAlso row >= mRows.Fixed Then
                Dim r As Row = mRows(row)
                Dim level As Integer = If(r.mIsNode, Math.Max(r.mLevel, 0), MaxNodeLevel() + 1)
                Dim indent As Integer = level * mTree.Indent
                If r.mIsNode AndAlso mTree.Style <> TreeStyleFlags.None Then
                    Dim box As New Rectangle(inner.Left + indent, inner.Top + (inner.Height - 9) \ 2, 9, 9)
                    g.FillRectangle(Brushes.White, box)
                    g.DrawRectangle(Pens.Gray, box)
                    g.DrawLine(Pens.Black, box.Left + 2, box.Top + 4, box.Right - 2, box.Top + 4)
                    If r.mCollapsed Then g.DrawLine(Pens.Black, box.Left + 4, box.Top + 2, box.Left + 4, box.Bottom - 2)
                End If
                inner = Rectangle.FromLTRB(Math.Min(inner.Right, inner.Left + indent + mTree.Indent), inner.Top, inner.Right, inner.Bottom)
            End If
            If chk <> CheckEnum.None Then
                Dim box As New Rectangle(inner.Left, inner.Top + (inner.Height - 13) \ 2, 13, 13)
                If text.Length = 0 Then box.X = inner.Left + (inner.Width - 13) \ 2
                ControlPaint.DrawCheckBox(g, box, If(chk = CheckEnum.Checked OrElse chk = CheckEnum.TSChecked, ButtonState.Checked Or ButtonState.Flat, If(chk = CheckEnum.Grayed, ButtonState.Inactive Or ButtonState.Flat, ButtonState.Flat)))
                inner = Rectangle.FromLTRB(Math.Min(inner.Right, box.Right + 3), inner.Top, inner.Right, inner.Bottom)
            End If
            If img IsNot Nothing Then
                Dim ir As Rectangle = AlignImage(img, inner, style.ImageAlign)
                g.DrawImage(img, ir)
                If style.Display <> DisplayEnum.Overlay AndAlso text.Length > 0 AndAlso ir.Right < inner.Right AndAlso style.ImageAlign <> ImageAlignEnum.CenterCenter Then
                    inner = Rectangle.FromLTRB(ir.Right + 2, inner.Top, inner.Right, inner.Bottom)
                End If
            End If
            If text.Length = 0 AndAlso row < mRows.Count AndAlso mRows(row).mIsNew AndAlso NewRowWatermark <> "" AndAlso col = NextVisibleCol(mCols.Fixed - 1, 1) Then
                TextRenderer.DrawText(g, NewRowWatermark, style.Font, inner, SystemColors.GrayText, TextFormatFlags.SingleLine Or TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix)
            End If
            If text.Length > 0 AndAlso style.Display <> DisplayEnum.ImageOnly Then
                ' NoClipping: a right-aligned text's last glyph may reach past its measured width (libgdiplus
                ' drawing Roboto into the grid's buffer); the cell's margin holds it, the cell clips the rest
                ' (a text of two lines stays in its row).
                Dim flags As TextFormatFlags = TextFormatFlags.NoPrefix Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoClipping
                If style.WordWrap Then flags = flags Or TextFormatFlags.WordBreak Else flags = flags Or TextFormatFlags.SingleLine
                flags = flags Or AlignFlags(style.TextAlign, GetData(row, col), isFixed)
                Dim state As Drawing2D.GraphicsState = g.Save()
                g.IntersectClip(rc)
                TextRenderer.DrawText(g, text, style.Font, inner, style.ForeColor, flags)
                g.Restore(state)
            End If
            If row = mRow AndAlso col = mCol AndAlso mCols(col).ComboList = "..." AndAlso AllowEditing Then
                ' The cell button that raises CellButtonClick.
                Dim btn As Rectangle = Rectangle.FromLTRB(Math.Max(rc.Left, rc.Right - 18), rc.Top, rc.Right - 1, rc.Bottom - 1)
                ControlPaint.DrawButton(g, btn, ButtonState.Normal)
                TextRenderer.DrawText(g, "...", Font, btn, SystemColors.ControlText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            End If
            If row = mRow AndAlso col = mCol AndAlso FocusRect <> FocusRectEnum.None AndAlso Focused AndAlso row >= mRows.Fixed Then
                ControlPaint.DrawFocusRectangle(g, Rectangle.FromLTRB(rc.Left, rc.Top, rc.Right - 1, rc.Bottom - 1))
            End If
            If row < mRows.Fixed AndAlso mSortColumn IsNot Nothing AndAlso col = mSortColumn.Index AndAlso row = mRows.Fixed - 1 Then
                Dim x As Integer = rc.Right - 10, y As Integer = rc.Top + rc.Height \ 2
                Dim asc As Boolean = (mSortOrder And SortFlags.Descending) = 0
                Dim pts() As Point = If(asc, {New Point(x - 3, y + 2), New Point(x + 3, y + 2), New Point(x, y - 2)}, {New Point(x - 3, y - 2), New Point(x + 3, y - 2), New Point(x, y + 2)})
                g.FillPolygon(Brushes.Gray, pts)
            End If
        End Sub

        Private Shared Function AlignFlags(align As TextAlignEnum, value As Object, isFixed As Boolean) As TextFormatFlags
            Dim f As TextFormatFlags
            Select Case align
                Case TextAlignEnum.LeftTop, TextAlignEnum.CenterTop, TextAlignEnum.RightTop, TextAlignEnum.GeneralTop : f = TextFormatFlags.Top
                Case TextAlignEnum.LeftBottom, TextAlignEnum.CenterBottom, TextAlignEnum.RightBottom, TextAlignEnum.GeneralBottom : f = TextFormatFlags.Bottom
                Case Else : f = TextFormatFlags.VerticalCenter
            End Select
            Select Case align
                Case TextAlignEnum.CenterTop, TextAlignEnum.CenterCenter, TextAlignEnum.CenterBottom : f = f Or TextFormatFlags.HorizontalCenter
                Case TextAlignEnum.RightTop, TextAlignEnum.RightCenter, TextAlignEnum.RightBottom : f = f Or TextFormatFlags.Right
                Case TextAlignEnum.GeneralTop, TextAlignEnum.GeneralCenter, TextAlignEnum.GeneralBottom
                    ' General: numbers to the right, everything else to the left.
                    If Not isFixed AndAlso value IsNot Nothing AndAlso (TypeOf value Is Decimal OrElse TypeOf value Is Double OrElse TypeOf value Is Single OrElse TypeOf value Is Integer OrElse TypeOf value Is Long OrElse TypeOf value Is Short) Then f = f Or TextFormatFlags.Right
            End Select
            Return f
        End Function
        Private Shared Function AlignImage(img As Image, rc As Rectangle, align As ImageAlignEnum) As Rectangle
            Dim w As Integer = Math.Min(img.Width, rc.Width), h As Integer = Math.Min(img.Height, rc.Height)
            Select Case align
                Case ImageAlignEnum.Stretch, ImageAlignEnum.Scale : Return rc
                Case ImageAlignEnum.CenterCenter, ImageAlignEnum.CenterTop, ImageAlignEnum.CenterBottom
                    Return New Rectangle(rc.Left + (rc.Width - w) \ 2, rc.Top + (rc.Height - h) \ 2, w, h)
                Case ImageAlignEnum.RightTop, ImageAlignEnum.RightCenter, ImageAlignEnum.RightBottom
                    Return New Rectangle(rc.Right - w, rc.Top + (rc.Height - h) \ 2, w, h)
                Case Else
                    Return New Rectangle(rc.Left, rc.Top + (rc.Height - h) \ 2, w, h)
            End Select
        End Function
#End Region

#Region " Mouse "
        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            Dim ht As HitTestInfo = HitTest(e.X, e.Y)
            mMouseRow = ht.Row : mMouseCol = ht.Column
            If mResizeCol >= 0 Then
                Dim w As Integer = Math.Max(4, mCols(mResizeCol).Width + e.X - mResizeStartX)
                mResizeStartX = e.X
                mCols(mResizeCol).Width = w
            ElseIf e.Button = MouseButtons.Left AndAlso mDragging AndAlso ht.Row >= mRows.Fixed AndAlso ht.Column >= mCols.Fixed Then
                If SelectionMode <> SelectionModeEnum.Cell AndAlso SelectionMode <> SelectionModeEnum.Row AndAlso SelectionMode <> SelectionModeEnum.ListBox Then
                    [Select](mRow, mCol, ht.Row, ht.Column, True)
                End If
            Else
                Cursor = If(ResizeEdge(e.X, e.Y) >= 0, Cursors.VSplit, Cursors.Default)
            End If
            MyBase.OnMouseMove(e)
        End Sub
        ''' <summary>The column whose right edge is under the pointer in a fixed row (for resizing), else -1.</summary>
        Private Function ResizeEdge(x As Integer, y As Integer) As Integer
            ' Only column edges are looked for, so AllowResizing set to Rows or Both never lets a
            ' row be resized here; C1FlexGrid also resizes rows when their bottom edge in a fixed
            ' column is dragged.
            If AllowResizing = AllowResizingEnum.None OrElse AllowResizing = AllowResizingEnum.Rows Then Return -1
            Dim ht As HitTestInfo = HitTest(x, y)
            If ht.Row < 0 OrElse ht.Row >= mRows.Fixed Then Return -1
            For c As Integer = 0 To mCols.Count - 1
                If mCols(c).WidthDisplay = 0 Then Continue For
                Dim right As Integer = ColScreenX(c) + mCols(c).WidthDisplay
                If Math.Abs(x - right) <= 2 Then Return c
            Next
            Return -1
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If Not Focused AndAlso CanFocus AndAlso (mEditor Is Nothing OrElse Not mEditor.ContainsFocus) Then Focus()
            Dim ht As HitTestInfo = HitTest(e.X, e.Y)
            mMouseRow = ht.Row : mMouseCol = ht.Column
            mDownCell = New Point(ht.Column, ht.Row)
            If e.Button = MouseButtons.Left Then
                Dim edge As Integer = ResizeEdge(e.X, e.Y)
                If edge >= 0 Then
                    Dim be As New RowColEventArgs(-1, edge)
                    RaiseEvent BeforeResizeColumn(Me, be)
                    If Not be.Cancel Then mResizeCol = edge : mResizeStartX = e.X
                ElseIf ht.Row >= mRows.Fixed AndAlso ht.Column >= 0 Then
                    If TreeBoxHit(ht.Row, ht.Column, e.X) Then
                        ToggleNode(ht.Row)
                    Else
                        Dim col As Integer = Math.Max(ht.Column, mCols.Fixed)
                        If SelectionMode = SelectionModeEnum.ListBox AndAlso (ModifierKeys And Keys.Control) <> 0 Then
                            SetRowSelected(mRows(ht.Row), Not mSelectedRows.Contains(mRows(ht.Row)))
                            mListBoxKeep = True
                            mSelChangeRaised = False
                            [Select](ht.Row, col, False)
                            mListBoxKeep = False
                            ListBoxPicked(False)
                        ElseIf (ModifierKeys And Keys.Shift) <> 0 AndAlso mRow >= mRows.Fixed Then
                            If SelectionMode = SelectionModeEnum.ListBox Then
                                For r As Integer = Math.Min(mRow, ht.Row) To Math.Max(mRow, ht.Row)
                                    mSelectedRows.Add(mRows(r))
                                Next
                                Invalidate()
                                ListBoxPicked(True)
                            Else
                                [Select](mRow, mCol, ht.Row, col, True)
                            End If
                        Else
                            [Select](ht.Row, col, True)
                        End If
                        mDragging = True
                        If ht.Row = mRow AndAlso col = mCol Then ClickCell(ht.Row, col, e.X)
                    End If
                End If
            End If
            MyBase.OnMouseDown(e)
        End Sub
        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            mDragging = False
            If mResizeCol >= 0 Then
                Dim c As Integer = mResizeCol
                mResizeCol = -1
                RaiseEvent AfterResizeColumn(Me, New RowColEventArgs(-1, c))
            ElseIf e.Button = MouseButtons.Left Then
                Dim ht As HitTestInfo = HitTest(e.X, e.Y)
                If ht.Row >= 0 AndAlso ht.Row < mRows.Fixed AndAlso ht.Column >= mCols.Fixed AndAlso ht.Row = mDownCell.Y AndAlso ht.Column = mDownCell.X Then
                    HeaderClick(ht.Column)
                End If
            End If
            MyBase.OnMouseUp(e)
        End Sub
        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            If AllowEditing AndAlso mMouseRow >= mRows.Fixed AndAlso mMouseCol >= mCols.Fixed AndAlso mMouseRow = mRow AndAlso mMouseCol = mCol AndAlso mEditor Is Nothing Then
                If GetCellCheck(mRow, mCol) = CheckEnum.None Then StartEditing(mRow, mCol)
            End If
            MyBase.OnDoubleClick(e)
        End Sub
        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            SetScroll(mScrollX, mScrollY - Math.Sign(e.Delta) * 3 * mRows.DefaultSize)
            MyBase.OnMouseWheel(e)
        End Sub
        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub
        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub

        ''' <summary>A click on the current cell: toggles a check box, or presses the "..." cell button.</summary>
        Private Sub ClickCell(row As Integer, col As Integer, x As Integer)
            If mCols(col).ComboList = "..." Then
                Dim rc As Rectangle = GetCellRect(row, col)
                If x >= rc.Right - 18 Then RaiseEvent CellButtonClick(Me, New RowColEventArgs(row, col))
                Return
            End If
            Dim chk As CheckEnum = GetCellCheck(row, col)
            If chk = CheckEnum.None OrElse Not AllowEditing OrElse Not mCols(col).AllowEditing Then Return
            Dim be As New RowColEventArgs(row, col)
            RaiseEvent BeforeEdit(Me, be)
            If be.Cancel Then Return
            SetCellCheck(row, col, If(chk = CheckEnum.Checked, CheckEnum.Unchecked, CheckEnum.Checked))
            RaiseEvent AfterEdit(Me, New RowColEventArgs(row, col))
        End Sub
        Private Function TreeBoxHit(row As Integer, col As Integer, x As Integer) As Boolean
            If col <> mTree.Column OrElse Not mRows(row).mIsNode OrElse mTree.Style = TreeStyleFlags.None Then Return False
            Dim left As Integer = GetCellRect(row, col).Left + 2 + Math.Max(mRows(row).mLevel, 0) * mTree.Indent
            Return x >= left AndAlso x <= left + 10
        End Function
#End Region

#Region " Keys "
        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End, Keys.Enter, Keys.Escape
                    Return True
                Case Keys.Tab
                    Return KeyActionTab <> KeyActionEnum.None AndAlso (keyData And (Keys.Control Or Keys.Alt)) = 0
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse mRows.Count = 0 OrElse mCols.Count = 0 Then Return
            Dim r As Integer = Math.Max(mRow, mRows.Fixed), c As Integer = Math.Max(mCol, mCols.Fixed)
            Dim page As Integer = Math.Max(1, CellArea.Height \ Math.Max(1, mRows.DefaultSize) - 1)
            Select Case e.KeyCode
                Case Keys.Up : MoveTo(NextVisibleRow(r, -1), c, e.Shift)
                Case Keys.Down : MoveTo(NextVisibleRow(r, 1), c, e.Shift)
                Case Keys.Left : MoveTo(r, NextVisibleCol(c, -1), e.Shift)
                Case Keys.Right : MoveTo(r, NextVisibleCol(c, 1), e.Shift)
                Case Keys.PageUp : MoveTo(NextVisibleRow(r, -page), c, e.Shift)
                Case Keys.PageDown : MoveTo(NextVisibleRow(r, page), c, e.Shift)
                Case Keys.Home : MoveTo(If(e.Control, NextVisibleRow(mRows.Fixed - 1, 1), r), NextVisibleCol(mCols.Fixed - 1, 1), e.Shift)
                Case Keys.End : MoveTo(If(e.Control, NextVisibleRow(mRows.Count, -1), r), NextVisibleCol(mCols.Count, -1), e.Shift)
                Case Keys.Delete
                    ' AllowDelete: the Delete key removes the cursor row, unless BeforeDeleteRow cancels.
                    If AllowDelete AndAlso mRow >= mRows.Fixed AndAlso Not mRows(mRow).mIsNew Then
                        Dim de As New RowColEventArgs(mRow, mCol)
                        RaiseEvent BeforeDeleteRow(Me, de)
                        If Not de.Cancel Then RemoveItem(mRow)
                        e.Handled = True
                    End If
                Case Keys.F2
                    If AllowEditing AndAlso mRow >= mRows.Fixed Then StartEditing(mRow, mCol)
                Case Keys.Space
                    If mRow >= mRows.Fixed AndAlso mCol >= 0 AndAlso GetCellCheck(mRow, mCol) <> CheckEnum.None Then ClickCell(mRow, mCol, 0) : e.Handled = True
                Case Keys.Enter
                    DoKeyAction(KeyActionEnter, e.Shift)
                Case Keys.Tab
                    If KeyActionTab <> KeyActionEnum.None Then DoKeyAction(KeyActionTab, e.Shift) : e.Handled = True
                Case Else
                    Return
            End Select
        End Sub
        ''' <summary>Enter/Tab: move down, or across (wrapping to the next row), as the key's action says.</summary>
        Friend Sub DoKeyAction(action As KeyActionEnum, back As Boolean)
            Dim r As Integer = Math.Max(mRow, mRows.Fixed), c As Integer = Math.Max(mCol, mCols.Fixed)
            Select Case action
                Case KeyActionEnum.MoveDown
                    MoveTo(NextVisibleRow(r, If(back, -1, 1)), c, False)
                Case KeyActionEnum.MoveAcross, KeyActionEnum.MoveAcrossOut
                    Dim nc As Integer = NextVisibleCol(c, If(back, -1, 1))
                    If nc = c Then
                        Dim nr As Integer = NextVisibleRow(r, If(back, -1, 1))
                        If nr = r Then
                            If action = KeyActionEnum.MoveAcrossOut Then Parent?.SelectNextControl(Me, Not back, True, True, True)
                            Return
                        End If
                        MoveTo(nr, If(back, NextVisibleCol(mCols.Count, -1), NextVisibleCol(mCols.Fixed - 1, 1)), False)
                    Else
                        MoveTo(r, nc, False)
                    End If
            End Select
        End Sub
        Private Sub MoveTo(r As Integer, c As Integer, extend As Boolean)
            If extend AndAlso SelectionMode <> SelectionModeEnum.Cell AndAlso SelectionMode <> SelectionModeEnum.Row Then
                [Select](mRow, mCol, r, c, True)
            Else
                [Select](r, c, True)
            End If
        End Sub
        Private Function NextVisibleRow(r As Integer, delta As Integer) As Integer
            Dim stepDir As Integer = Math.Sign(delta)
            Dim best As Integer = Math.Max(r, mRows.Fixed)
            Dim i As Integer = r, moved As Integer = 0
            Do
                i += stepDir
                If i < mRows.Fixed OrElse i >= mRows.Count Then Exit Do
                If mRows(i).IsShown Then
                    best = i : moved += 1
                    If moved >= Math.Abs(delta) Then Exit Do
                End If
            Loop
            Return Math.Min(best, mRows.Count - 1)
        End Function
        Private Function NextVisibleCol(c As Integer, delta As Integer) As Integer
            Dim i As Integer = c
            Do
                i += Math.Sign(delta)
                If i < mCols.Fixed OrElse i >= mCols.Count Then Return Math.Min(Math.Max(c, mCols.Fixed), mCols.Count - 1)
                If mCols(i).Visible Then Return i
            Loop
        End Function

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) OrElse mRow < mRows.Fixed OrElse mCol < 0 Then Return
            If AllowEditing AndAlso mCols(mCol).AllowEditing AndAlso e.KeyChar <> " "c AndAlso GetCellCheck(mRow, mCol) = CheckEnum.None Then
                StartEditing(mRow, mCol, e.KeyChar)
                e.Handled = True
            ElseIf AutoSearch <> AutoSearchEnum.None Then
                ' Typing finds the next row whose cell in the current column starts with the typed text.
                If (Date.Now - mSearchTime).TotalSeconds > 1 Then mSearch = ""
                mSearchTime = Date.Now
                mSearch &= e.KeyChar
                Dim start As Integer = If(AutoSearch = AutoSearchEnum.FromTop, mRows.Fixed, mRow)
                Dim found As Integer = FindRow(mSearch, start, mCol, False, False, True)
                If found >= 0 Then [Select](found, mCol, True)
                e.Handled = True
            End If
        End Sub
#End Region

    End Class

End Namespace
