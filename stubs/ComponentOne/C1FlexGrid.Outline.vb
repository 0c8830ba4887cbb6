' Stand-in for ComponentOne C1FlexGrid: sorting, subtotals and the outline tree, and sizing columns and
' rows to their contents (see C1FlexGrid.vb). Written from the callers; see the README ("Stand-ins").
Namespace C1.Win.C1FlexGrid

    Partial Public Class C1FlexGrid

        Public Event BeforeSort As SortColEventHandler
        Public Event AfterSort As SortColEventHandler
        Public Event BeforeCollapse As RowColEventHandler

        Private mSortOrder As SortFlags = SortFlags.Ascending

#Region " Sorting "
        ''' <summary>A click on a column heading sorts by it: ascending, or descending when it is already sorted ascending.</summary>
        Private Sub HeaderClick(col As Integer)
            If AllowSorting = AllowSortingEnum.None OrElse Not mCols(col).AllowSorting Then Return
            If Not FinishEditing(False) Then Return
            Dim order As SortFlags = If(mSortColumn Is mCols(col) AndAlso (mSortOrder And SortFlags.Ascending) <> 0, SortFlags.Descending, SortFlags.Ascending)
            Dim e As New SortColEventArgs(col, order)
            RaiseEvent BeforeSort(Me, e)
            If e.Cancel Then Return
            If Not e.Handled Then Sort(order, col)
            mSortColumn = mCols(col)
            mSortOrder = order
            Invalidate()
            RaiseEvent AfterSort(Me, New SortColEventArgs(col, order))
        End Sub

        Public Sub Sort(order As SortFlags, col As Integer)
            Sort(order, col, col)
        End Sub
        Public Sub Sort(order As SortFlags, col1 As Integer, col2 As Integer)
            Sort(order, New CellRange(Me, mRows.Fixed, col1, mRows.Count - 1, col2))
        End Sub
        ''' <summary>
        ''' Sorts the rows of the range by its columns, left to right (UseColSort: each column by its own
        ''' Sort setting). A bound grid sorts its DataView instead, and the rows follow it.
        ''' </summary>
        Public Sub Sort(order As SortFlags, range As CellRange)
            If Not FinishEditing(False) Then Return
            Dim keys As New List(Of KeyValuePair(Of Column, Boolean))
            For c As Integer = range.LeftCol To range.RightCol
                Dim f As SortFlags = If((order And SortFlags.UseColSort) <> 0, mCols(c).Sort, order)
                If (f And (SortFlags.Ascending Or SortFlags.Descending)) = 0 Then Continue For
                keys.Add(New KeyValuePair(Of Column, Boolean)(mCols(c), (f And SortFlags.Descending) <> 0))
            Next
            If keys.Count = 0 Then Return
            If mView IsNot Nothing AndAlso keys.TrueForAll(Function(k) k.Key.Field IsNot Nothing) Then
                mView.Sort = String.Join(", ", keys.Select(Function(k) "[" & k.Key.Field & "]" & If(k.Value, " DESC", " ASC")))
                If keys.Count = 1 Then mSortColumn = keys(0).Key : mSortOrder = If(keys(0).Value, SortFlags.Descending, SortFlags.Ascending)
                Return
            End If
            Dim first As Integer = Math.Max(range.TopRow, mRows.Fixed)
            Dim last As Integer = Math.Min(range.BottomRow, mRows.Count - 1 - If(NewRowPresent(), 1, 0))
            If last <= first Then Return
            Dim part As List(Of Row) = mRows.List.GetRange(first, last - first + 1)
            Dim comparer As Comparison(Of Row) =
                Function(a As Row, b As Row)
                    For Each k In keys
                        ' Only Ascending, Descending and UseColSort are read from the flags, so
                        ' the raw cell data is compared and text always ignores case; in
                        ' C1FlexGrid case counts unless SortFlags.IgnoreCase is set, and
                        ' SortFlags.AsDisplayed sorts by the shown text.
                        Dim d As Integer = CompareValues(GetData(a.mIndex, k.Key.mIndex), GetData(b.mIndex, k.Key.mIndex))
                        If d <> 0 Then Return If(k.Value, -d, d)
                    Next
                    Return a.mIndex.CompareTo(b.mIndex)
                End Function
            part.Sort(comparer)
            Dim current As Row = If(mRow >= 0 AndAlso mRow < mRows.Count, mRows(mRow), Nothing)
            For i As Integer = 0 To part.Count - 1
                mRows.List(first + i) = part(i)
            Next
            RowsChanged()
            If keys.Count = 1 Then mSortColumn = keys(0).Key : mSortOrder = If(keys(0).Value, SortFlags.Descending, SortFlags.Ascending)
            If current IsNot Nothing Then mRow = current.mIndex : mRowSel = mRow
            Invalidate()
        End Sub

        ''' <summary>Empty values first, then numbers and dates by value, other values by text (case ignored).</summary>
        Friend Shared Function CompareValues(a As Object, b As Object) As Integer
            Dim aNull As Boolean = a Is Nothing OrElse IsDBNull(a) OrElse (TypeOf a Is String AndAlso CStr(a).Length = 0)
            Dim bNull As Boolean = b Is Nothing OrElse IsDBNull(b) OrElse (TypeOf b Is String AndAlso CStr(b).Length = 0)
            If aNull OrElse bNull Then Return If(aNull, 0, 1) - If(bNull, 0, 1)
            If IsNumber(a) AndAlso IsNumber(b) Then Return Convert.ToDecimal(a).CompareTo(Convert.ToDecimal(b))
            If TypeOf a Is Date AndAlso TypeOf b Is Date Then Return DirectCast(a, Date).CompareTo(DirectCast(b, Date))
            If TypeOf a Is IComparable AndAlso a.GetType Is b.GetType AndAlso Not TypeOf a Is String Then Return DirectCast(a, IComparable).CompareTo(b)
            Return String.Compare(a.ToString, b.ToString, StringComparison.CurrentCultureIgnoreCase)
        End Function
        Private Shared Function IsNumber(v As Object) As Boolean
            Return TypeOf v Is Decimal OrElse TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Integer OrElse
                TypeOf v Is Long OrElse TypeOf v Is Short OrElse TypeOf v Is Byte
        End Function
#End Region

#Region " Subtotals and the outline "
        Public Sub Subtotal(aggType As AggregateEnum)
            Subtotal(aggType, 0, -1, -1, -1, Nothing)
        End Sub
        Public Sub Subtotal(aggType As AggregateEnum, level As Integer, groupOn As Integer, totalOn As Integer)
            Subtotal(aggType, level, groupOn, groupOn, totalOn, Nothing)
        End Sub
        Public Sub Subtotal(aggType As AggregateEnum, level As Integer, groupOn As Integer, totalOn As Integer, caption As String)
            Subtotal(aggType, level, groupOn, groupOn, totalOn, caption)
        End Sub
        Public Sub Subtotal(aggType As AggregateEnum, level As Integer, groupOn As String, totalOn As String, caption As String)
            Subtotal(aggType, level, mCols.IndexOf(groupOn), mCols.IndexOf(groupOn), mCols.IndexOf(totalOn), caption)
        End Sub
        ''' <summary>
        ''' Groups the rows on the values of columns GroupFrom..GroupTo (-1: one group over all rows) and gives
        ''' each group a node row of Level (above or below it, as SubtotalPosition says) holding the group's
        ''' value, the caption and the aggregate of column TotalOn. Node rows of a lower level bound the groups;
        ''' a node row of the same level already beside a group is reused, so further calls add further totals
        ''' to the same rows. AggregateEnum.Clear removes the node rows.
        ''' </summary>
        Public Sub Subtotal(aggType As AggregateEnum, level As Integer, groupFrom As Integer, groupTo As Integer, totalOn As Integer, caption As String)
            FinishEditing(True)
            If aggType = AggregateEnum.Clear Then
                For i As Integer = mRows.Count - 1 To mRows.Fixed Step -1
                    If mRows(i).mIsNode Then mRows.List.RemoveAt(i)
                Next
                RowsChanged()
                Return
            End If
            Dim above As Boolean = SubtotalPosition = SubtotalPositionEnum.AboveData
            Dim groups As New List(Of Integer()) ' {first row, last row, existing node row or -1}
            Dim lastData As Integer = mRows.Count - 1 - If(NewRowPresent(), 1, 0)
            Dim start As Integer = -1, stopRow As Integer = -1, existing As Integer = -1, pendingNode As Integer = -1
            Dim key As String = Nothing
            Dim close As Action(Of Integer) =
                Sub(nodeRow As Integer)
                    If start >= 0 Then groups.Add({start, stopRow, nodeRow})
                    start = -1 : key = Nothing
                End Sub
            For r As Integer = mRows.Fixed To lastData
                Dim row As Row = mRows(r)
                If row.mIsNode AndAlso row.mLevel < level Then
                    close(existing) : pendingNode = -1
                ElseIf row.mIsNode AndAlso row.mLevel = level Then
                    If above Then
                        close(existing) : pendingNode = r
                    Else
                        close(r)
                    End If
                Else
                    Dim rowKey As String = If(row.mIsNode, Nothing, GroupKey(r, groupFrom, groupTo))
                    If start >= 0 AndAlso rowKey IsNot Nothing AndAlso key IsNot Nothing AndAlso rowKey <> key Then close(existing)
                    If start < 0 Then
                        start = r : existing = If(above, pendingNode, -1) : pendingNode = -1
                    End If
                    If key Is Nothing Then key = rowKey
                    stopRow = r
                End If
            Next
            close(existing)
            ' A grand total stands over no data rows too (total 0): one node row, reused by later calls.
            If groups.Count = 0 AndAlso groupFrom < 0 Then
                Dim nodeRow As Integer = -1
                For r As Integer = mRows.Fixed To lastData
                    If mRows(r).mIsNode AndAlso mRows(r).mLevel = level Then nodeRow = r
                Next
                groups.Add({lastData + 1, lastData, nodeRow})
            End If
            ' Work from the bottom up so inserted rows do not move the groups still to do.
            For g As Integer = groups.Count - 1 To 0 Step -1
                Dim first As Integer = groups(g)(0), last As Integer = groups(g)(1), nodeIndex As Integer = groups(g)(2)
                Dim dataRow As Integer = -1
                For r As Integer = first To last
                    If Not mRows(r).mIsNode Then dataRow = r : Exit For
                Next
                If dataRow < 0 AndAlso groupFrom >= 0 Then Continue For
                Dim dataSource As Row = If(dataRow >= 0, mRows(dataRow), Nothing)
                Dim node As Row
                If nodeIndex >= 0 Then
                    node = mRows(nodeIndex)
                Else
                    node = New Row(Me) With {.mIsNode = True, .mLevel = level, .mIsSubtotal = True}
                    mRows.List.Insert(If(above, first, last + 1), node)
                    For i As Integer = 0 To mRows.Count - 1
                        mRows.List(i).mIndex = i
                    Next
                    If groupFrom >= 0 Then
                        For c As Integer = groupFrom To Math.Max(groupFrom, groupTo)
                            node.Values(mCols(c)) = GetData(dataSource.mIndex, c)
                        Next
                    End If
                End If
                If Not String.IsNullOrEmpty(caption) Then
                    Dim capCol As Integer = If(groupFrom >= 0, groupFrom, If(mTree.Column >= 0, mTree.Column, mCols.Fixed))
                    If capCol >= 0 AndAlso capCol < mCols.Count Then
                        Dim groupValue As Object = If(groupFrom >= 0, GetData(dataSource.mIndex, groupFrom), Nothing)
                        node.Values(mCols(capCol)) = If(caption.Contains("{0}"), String.Format(caption, groupValue), caption)
                    End If
                End If
                If totalOn >= 0 AndAlso totalOn < mCols.Count AndAlso aggType <> AggregateEnum.None Then
                    Dim shift As Integer = If(nodeIndex < 0 AndAlso above, 1, 0)
                    Dim f As Integer = first + shift, l As Integer = last + shift
                    node.Values(mCols(totalOn)) = Aggregate(aggType, f, l, totalOn)
                End If
            Next
            RowsChanged()
        End Sub

        Private Function GroupKey(row As Integer, groupFrom As Integer, groupTo As Integer) As String
            If groupFrom < 0 Then Return ""
            Dim sb As New System.Text.StringBuilder
            For c As Integer = groupFrom To Math.Max(groupFrom, groupTo)
                Dim v As Object = GetData(row, c)
                sb.Append(If(v Is Nothing OrElse IsDBNull(v), "", v.ToString)).Append(ChrW(1))
            Next
            Return sb.ToString
        End Function

        ''' <summary>The aggregate of a column over the data rows (node rows left out) from First to Last.</summary>
        Public Function Aggregate(aggType As AggregateEnum, first As Integer, last As Integer, col As Integer) As Object
            Dim sum As Decimal = 0, count As Integer = 0
            Dim max As Decimal = Decimal.MinValue, min As Decimal = Decimal.MaxValue
            For r As Integer = first To last
                If mRows(r).mIsNode Then Continue For
                Dim v As Object = GetData(r, col)
                If v Is Nothing OrElse IsDBNull(v) Then Continue For
                Dim d As Decimal
                If IsNumber(v) Then
                    d = Convert.ToDecimal(v)
                ElseIf Not Decimal.TryParse(v.ToString, d) Then
                    Continue For
                End If
                sum += d : count += 1
                max = Math.Max(max, d) : min = Math.Min(min, d)
            Next
            Select Case aggType
                Case AggregateEnum.Sum : Return sum
                Case AggregateEnum.Count : Return count
                Case AggregateEnum.Average : Return If(count = 0, CObj(Nothing), sum / count)
                Case AggregateEnum.Max : Return If(count = 0, CObj(Nothing), max)
                Case AggregateEnum.Min : Return If(count = 0, CObj(Nothing), min)
            End Select
            Return Nothing
        End Function

        Friend Function MaxNodeLevel() As Integer
            Dim m As Integer = -1
            For Each r As Row In mRows.List
                If r.mIsNode AndAlso r.mLevel > m Then m = r.mLevel
            Next
            Return m
        End Function

        ''' <summary>Hides the rows under each collapsed node (down to the next node of its level or above).</summary>
        Friend Sub UpdateOutline()
            Dim hideBelow As Integer = Integer.MaxValue
            For Each r As Row In mRows.List
                If r.mIsNode AndAlso r.mLevel <= hideBelow Then hideBelow = Integer.MaxValue
                r.mHiddenByNode = hideBelow <> Integer.MaxValue
                If r.mIsNode AndAlso Not r.mHiddenByNode AndAlso r.mCollapsed Then hideBelow = r.mLevel
            Next
            LayoutChanged()
        End Sub
        Friend Sub SetCollapsed(r As Row, collapsed As Boolean)
            If r.mCollapsed = collapsed Then Return
            r.mCollapsed = collapsed
            UpdateOutline()
            If mRow >= 0 AndAlso mRow < mRows.Count AndAlso Not mRows(mRow).IsShown Then [Select](r.mIndex, mCol, False)
        End Sub
        Private Sub ToggleNode(row As Integer)
            ' Only BeforeCollapse is raised here; C1FlexGrid also raises AfterCollapse once the
            ' node has been toggled.
            Dim e As New RowColEventArgs(row, mTree.Column)
            RaiseEvent BeforeCollapse(Me, e)
            If e.Cancel Then Return
            SetCollapsed(mRows(row), Not mRows(row).mCollapsed)
        End Sub
#End Region

#Region " Sizing to contents "
        Public Sub AutoSizeCols()
            AutoSizeCols(0, 0, mRows.Count - 1, mCols.Count - 1, 0, AutoSizeFlags.None)
        End Sub
        Public Sub AutoSizeCols(col1 As Integer, col2 As Integer, extraSpace As Integer)
            AutoSizeCols(0, col1, mRows.Count - 1, col2, extraSpace, AutoSizeFlags.None)
        End Sub
        Public Sub AutoSizeCol(col As Integer)
            AutoSizeCols(0, col, mRows.Count - 1, col, 0, AutoSizeFlags.None)
        End Sub
        Public Sub AutoSizeCol(col As Integer, extraSpace As Integer)
            AutoSizeCols(0, col, mRows.Count - 1, col, extraSpace, AutoSizeFlags.None)
        End Sub
        ''' <summary>Sets each column's width to its widest text over the rows given (plus ExtraSpace); SameSize gives all the widest one.</summary>
        Public Sub AutoSizeCols(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer, extraSpace As Integer, flags As AutoSizeFlags)
            If mCols.Count = 0 Then Return
            col1 = Math.Max(0, col1) : col2 = Math.Min(mCols.Count - 1, col2)
            row1 = Math.Max(0, row1) : row2 = Math.Min(mRows.Count - 1, row2)
            Dim widths As New Dictionary(Of Integer, Integer)
            For c As Integer = col1 To col2
                If (flags And AutoSizeFlags.IgnoreHidden) <> 0 AndAlso Not mCols(c).Visible Then Continue For
                Dim w As Integer = 8
                For r As Integer = row1 To row2
                    If (flags And AutoSizeFlags.IgnoreHidden) <> 0 AndAlso Not mRows(r).IsShown Then Continue For
                    Dim text As String = GetDataDisplay(r, c)
                    Dim extra As Integer = If(GetCellCheck(r, c) <> CheckEnum.None, 16, 0) + If(GetCellImage(r, c) IsNot Nothing, GetCellImage(r, c).Width + 2, 0)
                    If c = mTree.Column AndAlso r >= mRows.Fixed Then extra += (MaxNodeLevel() + 2) * mTree.Indent
                    If text.Length = 0 AndAlso extra = 0 Then Continue For
                    Dim size As Size = TextRenderer.MeasureText(text, ComposeStyle(r, c).Font, New Size(Integer.MaxValue, Integer.MaxValue), TextFormatFlags.NoPrefix Or TextFormatFlags.SingleLine)
                    w = Math.Max(w, size.Width + extra + 6)
                Next
                widths(c) = w + extraSpace
            Next
            If (flags And AutoSizeFlags.SameSize) <> 0 AndAlso widths.Count > 0 Then
                Dim m As Integer = widths.Values.Max
                For Each c In widths.Keys.ToList
                    widths(c) = m
                Next
            End If
            For Each kv In widths
                mCols(kv.Key).Width = kv.Value
            Next
        End Sub
        Public Sub AutoSizeRows()
            AutoSizeRows(0, 0, mRows.Count - 1, mCols.Count - 1, 0, AutoSizeFlags.None)
        End Sub
        Public Sub AutoSizeRow(row As Integer)
            AutoSizeRows(row, 0, row, mCols.Count - 1, 0, AutoSizeFlags.None)
        End Sub
        ''' <summary>Sets each row's height to its tallest cell (wrapped text measured within the column width).</summary>
        Public Sub AutoSizeRows(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer, extraSpace As Integer, flags As AutoSizeFlags)
            For r As Integer = Math.Max(0, row1) To Math.Min(mRows.Count - 1, row2)
                Dim h As Integer = mRows.DefaultSize
                For c As Integer = Math.Max(0, col1) To Math.Min(mCols.Count - 1, col2)
                    If Not mCols(c).Visible Then Continue For
                    Dim text As String = GetDataDisplay(r, c)
                    If text.Length = 0 Then Continue For
                    Dim st As CellStyle = ComposeStyle(r, c)
                    Dim tf As TextFormatFlags = TextFormatFlags.NoPrefix Or If(st.WordWrap, TextFormatFlags.WordBreak, TextFormatFlags.SingleLine)
                    Dim size As Size = TextRenderer.MeasureText(text, st.Font, New Size(Math.Max(1, mCols(c).Width - 5), Integer.MaxValue), tf)
                    h = Math.Max(h, size.Height + 4)
                Next
                mRows(r).Height = h + extraSpace
            Next
        End Sub
#End Region

    End Class

End Namespace
