' Stand-in for ComponentOne C1FlexGrid (C1.Win.C1FlexGrid.C1FlexGrid), the grid control: a WinForms control
' that keeps its own rows x columns of values (or shows a bound DataTable/DataView), draws them itself
' with fixed rows/columns, styles, merged headers and an outline tree, and edits cells with a hosted
' editor control. Only the members the code calls, written from the callers; see the README ("Stand-ins").
' Its parts: C1FlexGrid.Types.vb (rows, columns, styles, ranges, enums), C1FlexGrid.Paint.vb (drawing,
' mouse and keys), C1FlexGrid.Edit.vb (editing), C1FlexGrid.Outline.vb (sort, subtotals, tree),
' C1FlexGrid.Files.vb (LoadExcel/SaveGrid through NPOI, Designer strings).
Imports System.ComponentModel

Namespace C1.Win.C1FlexGrid

    Partial Public Class C1FlexGrid
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly mRows As RowCollection
        Private ReadOnly mCols As ColumnCollection
        Private ReadOnly mStyles As CellStyleCollection
        Private ReadOnly mTree As GridTree
        Private ReadOnly mMerged As CellRangeCollection
        Private ReadOnly mGlyphs As New GridGlyphs
        Private mRow As Integer = -1
        Private mCol As Integer = -1
        Private mRowSel As Integer = -1
        Private mColSel As Integer = -1
        Private mRedraw As Boolean = True
        Private mInit As Integer
        Private mStyleCount As Integer
        Private mDataSource As Object
        Private mView As DataView
        Private mListChangedBusy As Boolean
        Private mSortColumn As Column

        Public Sub New()
            mRows = New RowCollection(Me)
            mCols = New ColumnCollection(Me)
            mStyles = New CellStyleCollection(Me)
            mTree = New GridTree(Me)
            mMerged = New CellRangeCollection(Me)
            InitPainting()
            SetColCount(10)
            SetRowCount(50)
            mRow = 1 : mCol = 1 : mRowSel = 1 : mColSel = 1
        End Sub

#Region " Designer settings "
        Public Property AllowAddNew As Boolean
            Get
                Return mAllowAddNew
            End Get
            Set(value As Boolean)
                mAllowAddNew = value
                UpdateNewRow()
            End Set
        End Property
        Private mAllowAddNew As Boolean
        Public Property AllowDelete As Boolean
        Public Property AllowDragging As AllowDraggingEnum = AllowDraggingEnum.Columns
        Public Property AllowEditing As Boolean = True
        Public Property AllowMerging As AllowMergingEnum
        Public Property AllowMergingFixed As AllowMergingEnum = AllowMergingEnum.None
        Public Property AllowResizing As AllowResizingEnum = AllowResizingEnum.Columns
        Public Property AllowSorting As AllowSortingEnum = AllowSortingEnum.SingleColumn
        Public Property AutoResize As Boolean
        Public Property AutoSearch As AutoSearchEnum
        Public Property BorderStyle As Util.BaseControls.BorderStyleEnum = Util.BaseControls.BorderStyleEnum.Fixed3D
        Public Property ClipSeparators As String = vbTab & vbCr
        Public Property DrawMode As DrawModeEnum
        ''' <summary>Manual: the grid accepts drops and raises the drag events for the code to handle.</summary>
        Public Property DropMode As DropModeEnum
            Get
                Return mDropMode
            End Get
            Set(value As DropModeEnum)
                mDropMode = value
                AllowDrop = value <> DropModeEnum.None
            End Set
        End Property
        Private mDropMode As DropModeEnum
        Public Property EditOptions As EditFlags
        Public Property ExtendLastCol As Boolean
        Public Property FocusRect As FocusRectEnum = FocusRectEnum.Light
        Public Property HighLight As HighLightEnum = HighLightEnum.Always
        Public Property KeyActionEnter As KeyActionEnum = KeyActionEnum.MoveDown
        Public Property KeyActionTab As KeyActionEnum = KeyActionEnum.None
        Public Property NewRowWatermark As String = ""
        Public Property SelectionMode As SelectionModeEnum
        Public Property ShowCursor As Boolean
        Public Property SubtotalPosition As SubtotalPositionEnum = SubtotalPositionEnum.AboveData
        Public Property DataMember As String = ""

        Public ReadOnly Property Glyphs As GridGlyphs
            Get
                Return mGlyphs
            End Get
        End Property
        Public ReadOnly Property Rows As RowCollection
            Get
                Return mRows
            End Get
        End Property
        Public ReadOnly Property Cols As ColumnCollection
            Get
                Return mCols
            End Get
        End Property
        Public ReadOnly Property Styles As CellStyleCollection
            Get
                Return mStyles
            End Get
        End Property
        Public ReadOnly Property Tree As GridTree
            Get
                Return mTree
            End Get
        End Property
        Public ReadOnly Property MergedRanges As CellRangeCollection
            Get
                Return mMerged
            End Get
        End Property
        Public ReadOnly Property SortColumn As Column
            Get
                Return mSortColumn
            End Get
        End Property

        ''' <summary>False holds back painting (the code sets it around bulk changes).</summary>
        Public Property Redraw As Boolean
            Get
                Return mRedraw
            End Get
            Set(value As Boolean)
                mRedraw = value
                If value Then LayoutChanged()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mInit += 1
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mInit = Math.Max(0, mInit - 1)
            If mInit = 0 Then LayoutChanged()
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            LayoutChanged()
        End Sub
#End Region

#Region " Cell values "
        ''' <summary>The value of a cell, by row and column index or column name.</summary>
        Default Public Property Item(row As Integer, col As Integer) As Object
            Get
                Return GetData(row, col)
            End Get
            Set(value As Object)
                SetData(row, col, value)
            End Set
        End Property
        Default Public Property Item(row As Integer, colName As String) As Object
            Get
                Return GetData(row, colName)
            End Get
            Set(value As Object)
                SetData(row, ColIndex(colName), value)
            End Set
        End Property
        Private Function ColIndex(colName As String) As Integer
            Dim c As Column = mCols(colName)
            If c Is Nothing Then Throw New ArgumentException("Column '" & colName & "' not found.", NameOf(colName))
            Return c.Index
        End Function

        Public Function GetData(row As Integer, colName As String) As Object
            Return GetData(row, ColIndex(colName))
        End Function
        Public Function GetData(row As Integer, col As Integer) As Object
            Dim r As Row = mRows(row)
            Dim c As Column = mCols(col)
            If r.mDataSource IsNot Nothing AndAlso c.Field IsNot Nothing Then
                Return r.mDataSource(c.Field)
            End If
            Dim v As Object = Nothing
            r.Values.TryGetValue(c, v)
            Return v
        End Function

        ''' <summary>
        ''' Sets a cell. The value is converted to the column's DataType; a value that cannot be converted
        ''' is refused (False). A bound cell writes its DataRow (an empty value becoming DBNull).
        ''' CellChanged follows when the value differs from the cell's.
        ''' </summary>
        Public Function SetData(row As Integer, col As Integer, value As Object) As Boolean
            Return SetData(row, col, value, True)
        End Function
        Public Function SetData(row As Integer, col As Integer, value As Object, coerce As Boolean) As Boolean
            Dim r As Row = mRows(row)
            Dim c As Column = mCols(col)
            If coerce AndAlso row >= mRows.Fixed AndAlso Not r.mIsNode Then
                Dim converted As Object = Nothing
                If Not TryConvert(value, c.DataType, converted) Then Return False
                value = converted
            End If
            Dim changed As Boolean = Not Object.Equals(GetData(row, col), value)
            If r.mDataSource IsNot Nothing AndAlso c.Field IsNot Nothing Then
                Dim field As DataColumn = r.mDataSource.Row.Table.Columns(c.Field)
                Dim dbValue As Object = If(value Is Nothing, DBNull.Value, value)
                If field IsNot Nothing AndAlso field.DataType IsNot GetType(String) AndAlso TypeOf dbValue Is String AndAlso CStr(dbValue).Length = 0 Then dbValue = DBNull.Value
                mListChangedBusy = True
                Try
                    r.mDataSource.Row(c.Field) = dbValue
                Finally
                    mListChangedBusy = False
                End Try
            Else
                r.Values(c) = value
            End If
            If changed Then RaiseEvent CellChanged(Me, New RowColEventArgs(row, col))
            If mRedraw Then Invalidate()
            Return True
        End Function

        Friend Shared Function TryConvert(value As Object, type As Type, ByRef result As Object) As Boolean
            result = value
            If type Is Nothing OrElse value Is Nothing OrElse IsDBNull(value) OrElse type Is GetType(Object) Then Return True
            If type.IsInstanceOfType(value) Then Return True
            If TypeOf value Is String AndAlso CStr(value).Length = 0 Then
                result = If(type Is GetType(String), CObj(""), Nothing)
                Return True
            End If
            Try
                If type Is GetType(Boolean) AndAlso TypeOf value Is String Then
                    result = CBool(value)
                Else
                    result = Convert.ChangeType(value, type, Globalization.CultureInfo.CurrentCulture)
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>The text a cell shows: its value formatted with the column's Format.</summary>
        Public Function GetDataDisplay(row As Integer, col As Integer) As String
            Return FormatValue(GetData(row, col), If(row < mRows.Fixed, "", mCols(col).Format))
        End Function
        Friend Shared Function FormatValue(v As Object, fmt As String) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            If Not String.IsNullOrEmpty(fmt) AndAlso TypeOf v Is IFormattable Then
                Try
                    Return DirectCast(v, IFormattable).ToString(fmt, Globalization.CultureInfo.CurrentCulture)
                Catch ex As FormatException
                End Try
            End If
            If TypeOf v Is Date AndAlso DirectCast(v, Date).TimeOfDay = TimeSpan.Zero Then Return DirectCast(v, Date).ToShortDateString
            Return v.ToString
        End Function
#End Region

#Region " Rows and columns "
        Friend Sub SetRowCount(n As Integer)
            n = Math.Max(0, n)
            While mRows.List.Count > n
                mRows.List.RemoveAt(mRows.List.Count - 1)
            End While
            While mRows.List.Count < n
                mRows.List.Add(New Row(Me))
            End While
            RowsChanged()
        End Sub
        Friend Sub SetColCount(n As Integer)
            n = Math.Max(0, n)
            While mCols.List.Count > n
                mCols.List.RemoveAt(mCols.List.Count - 1)
            End While
            While mCols.List.Count < n
                mCols.List.Add(New Column(Me))
            End While
            ColsChanged()
        End Sub
        Friend Sub RowsChanged()
            For i As Integer = 0 To mRows.List.Count - 1
                mRows.List(i).mIndex = i
            Next
            UpdateOutline()
            ClampCursor()
        End Sub
        Friend Sub ColsChanged()
            For i As Integer = 0 To mCols.List.Count - 1
                mCols.List(i).mIndex = i
            Next
            ClampCursor()
            LayoutChanged()
        End Sub
        Friend Sub RemoveRowAt(index As Integer)
            Dim r As Row = mRows.List(index)
            If r.mDataSource IsNot Nothing AndAlso mView IsNot Nothing Then
                ' A bound data row is deleted from its table; the view's change then rebuilds the rows.
                mListChangedBusy = True
                Try
                    r.mDataSource.Delete()
                Finally
                    mListChangedBusy = False
                End Try
            End If
            mRows.List.RemoveAt(index)
            RowsChanged()
        End Sub
        Private Sub ClampCursor()
            If mRow >= mRows.Count Then mRow = mRows.Count - 1
            If mCol >= mCols.Count Then mCol = mCols.Count - 1
            If mRowSel >= mRows.Count Then mRowSel = mRows.Count - 1
            If mColSel >= mCols.Count Then mColSel = mCols.Count - 1
        End Sub

        ''' <summary>Adds a row holding the text's items (split on the tab separator) from column 0; at Index when given.</summary>
        Public Function AddItem(item As String) As Row
            Return AddItem(item, mRows.Count - If(mAllowAddNew AndAlso NewRowPresent(), 1, 0))
        End Function
        Public Function AddItem(item As String, index As Integer) As Row
            Dim r As Row = mRows.Insert(index)
            Dim sep As Char = If(String.IsNullOrEmpty(ClipSeparators), ControlChars.Tab, ClipSeparators(0))
            Dim parts() As String = If(item, "").Split(sep)
            For c As Integer = 0 To Math.Min(parts.Length, mCols.Count) - 1
                SetData(r.Index, c, parts(c))
            Next
            Return r
        End Function
        Public Sub RemoveItem()
            RemoveItem(mRows.Count - 1)
        End Sub
        Public Sub RemoveItem(index As Integer)
            RemoveRowAt(index)
        End Sub

        ''' <summary>Clears the grid's values (Content) and/or the styles set on cells, rows and columns (Style).</summary>
        Public Sub Clear(flags As ClearFlags)
            For Each r As Row In mRows.List
                If (flags And ClearFlags.Content) <> 0 Then r.Values.Clear() : r.CellChecks.Clear() : r.CellImages.Clear()
                If (flags And ClearFlags.Style) <> 0 Then r.CellStyles.Clear() : r.Style = Nothing
                If (flags And ClearFlags.UserData) <> 0 Then r.UserData = Nothing
            Next
            Invalidate()
        End Sub
        Public Sub Clear()
            Clear(ClearFlags.All)
        End Sub

        ''' <summary>
        ''' The first row from Start whose cell in Col matches: the whole text (FullMatch) or its start, case
        ''' ignored unless CaseSensitive; Wrap goes round to the top. -1 when none.
        ''' </summary>
        Public Function FindRow(value As Object, rowStart As Integer, col As Integer, caseSensitive As Boolean, fullMatch As Boolean, wrap As Boolean) As Integer
            Dim target As String = If(value Is Nothing, "", value.ToString)
            Dim cmp As StringComparison = If(caseSensitive, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            Dim n As Integer = mRows.Count
            Dim first As Integer = Math.Max(rowStart, 0)
            For k As Integer = 0 To n - 1
                Dim r As Integer = first + k
                If r >= n Then
                    If Not wrap Then Exit For
                    r -= n
                    If r >= first Then Exit For
                End If
                If r < mRows.Fixed Then Continue For
                Dim v As Object = GetData(r, col)
                Dim s As String = If(v Is Nothing OrElse IsDBNull(v), "", v.ToString)
                If fullMatch Then
                    If String.Equals(s, target, cmp) Then Return r
                ElseIf s.StartsWith(target, cmp) Then
                    Return r
                End If
            Next
            Return -1
        End Function
#End Region

#Region " Binding "
        ''' <summary>
        ''' A DataTable or DataView to show: its columns become the grid's (after the fixed ones) with their
        ''' names, captions and types, and its rows follow the fixed rows. Edits write back to the data rows,
        ''' and the grid follows the view's changes (sorting, filtering, rows added or deleted).
        ''' </summary>
        Public Property DataSource As Object
            Get
                Return mDataSource
            End Get
            Set(value As Object)
                FinishEditing(True)
                If mView IsNot Nothing Then RemoveHandler mView.ListChanged, AddressOf View_ListChanged
                mDataSource = value
                mView = Nothing
                If TypeOf value Is DataView Then
                    mView = DirectCast(value, DataView)
                ElseIf TypeOf value Is DataTable Then
                    mView = DirectCast(value, DataTable).DefaultView
                ElseIf TypeOf value Is DataSet AndAlso DirectCast(value, DataSet).Tables.Count > 0 Then
                    Dim ds As DataSet = DirectCast(value, DataSet)
                    mView = If(DataMember <> "" AndAlso ds.Tables.Contains(DataMember), ds.Tables(DataMember), ds.Tables(0)).DefaultView
                End If
                mSortColumn = Nothing
                mMerged.List.Clear()
                If mView Is Nothing Then
                    ' Unbinding leaves the fixed rows and columns only.
                    For Each c As Column In mCols.List
                        c.Field = Nothing
                    Next
                    SetRowCount(mRows.Fixed)
                    SetColCount(mCols.Fixed)
                Else
                    BindColumns()
                    LoadViewRows()
                    AddHandler mView.ListChanged, AddressOf View_ListChanged
                End If
                mRow = If(mRows.Count > mRows.Fixed, mRows.Fixed, -1)
                mRowSel = mRow
                mCol = If(mCols.Count > mCols.Fixed, mCols.Fixed, mCols.Count - 1)
                mColSel = mCol
                LayoutChanged()
                OnRowColChange()
            End Set
        End Property
        Public Sub SetDataBinding(dataSource As Object, dataMember As String)
            Me.DataMember = If(dataMember, "")
            ' A DataSet given with a member is swapped here for that member's table, so DataSource
            ' afterwards returns the DataTable. In C1FlexGrid, SetDataBinding sets DataSource to
            ' the DataSet itself and DataMember to the member.
            If TypeOf dataSource Is DataSet AndAlso Me.DataMember <> "" Then
                Me.DataSource = DirectCast(dataSource, DataSet).Tables(Me.DataMember)
            Else
                Me.DataSource = dataSource
            End If
        End Sub

        Private Sub BindColumns()
            Dim table As DataTable = mView.Table
            SetColCount(mCols.Fixed + table.Columns.Count)
            For i As Integer = 0 To mCols.Fixed - 1
                mCols(i).Field = Nothing
            Next
            For i As Integer = 0 To table.Columns.Count - 1
                Dim dc As DataColumn = table.Columns(i)
                Dim c As Column = mCols(mCols.Fixed + i)
                c.Field = dc.ColumnName
                c.Name = dc.ColumnName
                c.DataType = dc.DataType
                c.Format = ""
                c.Visible = True
            Next
            SetRowCount(mRows.Fixed)
            If mRows.Fixed > 0 Then
                For i As Integer = 0 To table.Columns.Count - 1
                    mCols(mCols.Fixed + i).Caption = table.Columns(i).Caption
                Next
            End If
        End Sub

        Private Sub LoadViewRows()
            Dim keep As Integer = mRows.Fixed
            While mRows.List.Count > keep
                mRows.List.RemoveAt(mRows.List.Count - 1)
            End While
            For i As Integer = 0 To mView.Count - 1
                Dim r As New Row(Me)
                r.mDataSource = mView(i)
                mRows.List.Add(r)
            Next
            UpdateNewRow()
            RowsChanged()
        End Sub

        Private Sub View_ListChanged(sender As Object, e As ListChangedEventArgs)
            If mListChangedBusy Then Return
            If e.ListChangedType = ListChangedType.ItemChanged Then
                Invalidate()
                Return
            End If
            If e.ListChangedType = ListChangedType.PropertyDescriptorAdded OrElse e.ListChangedType = ListChangedType.PropertyDescriptorDeleted Then
                BindColumns()
            End If
            FinishEditing(True)
            LoadViewRows()
        End Sub

        Private Function NewRowPresent() As Boolean
            Return mRows.Count > 0 AndAlso mRows.List(mRows.Count - 1).mIsNew
        End Function
        ''' <summary>Keeps the empty new-row placeholder at the bottom while AllowAddNew is on.</summary>
        Private Sub UpdateNewRow()
            If mRows Is Nothing Then Return
            If mAllowAddNew AndAlso Not NewRowPresent() Then
                mRows.List.Add(New Row(Me) With {.mIsNew = True})
                RowsChanged()
            ElseIf Not mAllowAddNew AndAlso NewRowPresent() Then
                mRows.List.RemoveAt(mRows.Count - 1)
                RowsChanged()
            End If
        End Sub
        ''' <summary>After an edit of the new-row placeholder: it becomes a real row (a new DataRow when bound) and a new placeholder follows.</summary>
        Friend Sub CommitNewRow(r As Row)
            If Not r.mIsNew Then Return
            r.mIsNew = False
            If mView IsNot Nothing Then
                Dim drv As DataRowView
                mListChangedBusy = True
                Try
                    drv = mView.AddNew()
                    Try
                        For Each kv In r.Values
                            If kv.Key.Field Is Nothing Then Continue For
                            Dim v As Object = kv.Value
                            If v Is Nothing OrElse (TypeOf v Is String AndAlso CStr(v) = "" AndAlso kv.Key.DataType IsNot GetType(String)) Then v = DBNull.Value
                            drv(kv.Key.Field) = v
                        Next
                        drv.EndEdit()
                    Catch
                        drv.CancelEdit()
                        r.mIsNew = True
                        Throw
                    End Try
                Finally
                    mListChangedBusy = False
                End Try
                ' The rows are read again from the view, which now holds the new data row.
                LoadViewRows()
                For i As Integer = mRows.Fixed To mRows.Count - 1
                    If mRows(i).mDataSource IsNot Nothing AndAlso mRows(i).mDataSource.Row Is drv.Row Then mRow = i : mRowSel = i : Exit For
                Next
                RaiseEvent AfterAddRow(Me, New RowColEventArgs(mRow, mCol))
                Return
            End If
            UpdateNewRow()
            RaiseEvent AfterAddRow(Me, New RowColEventArgs(r.Index, mCol))
        End Sub
#End Region

#Region " Styles, checks and images of cells "
        Friend Function NewCellStyle() As CellStyle
            mStyleCount += 1
            Return New CellStyle(Me, "_cell" & mStyleCount)
        End Function
        ''' <summary>The style set on the cell, or Nothing.</summary>
        Public Function GetCellStyle(row As Integer, col As Integer) As CellStyle
            Dim s As CellStyle = Nothing
            mRows(row).CellStyles.TryGetValue(mCols(col), s)
            Return s
        End Function
        Public Sub SetCellStyle(row As Integer, col As Integer, style As CellStyle)
            If style Is Nothing Then
                mRows(row).CellStyles.Remove(mCols(col))
            Else
                mRows(row).CellStyles(mCols(col)) = style
            End If
            If mRedraw Then Invalidate()
        End Sub
        Public Sub SetCellStyle(row As Integer, col As Integer, styleName As String)
            SetCellStyle(row, col, mStyles(styleName))
        End Sub

        ''' <summary>The grid's base style for a cell: Fixed, Frozen, Subtotal/GrandTotal for a node, Alternate or Normal.</summary>
        Private Function BaseStyle(row As Integer, col As Integer) As CellStyle
            If row < mRows.Fixed OrElse col < mCols.Fixed Then Return mStyles.Fixed
            Dim r As Row = mRows(row)
            If r.mIsNode Then
                If r.mLevel < 0 Then Return mStyles("GrandTotal")
                Return mStyles("Subtotal" & Math.Min(r.mLevel, 5))
            End If
            If row < mRows.Fixed + mRows.Frozen OrElse col < mCols.Fixed + mCols.Frozen Then
                If mStyles.Frozen.mBackColor.HasValue Then Return mStyles.Frozen
            End If
            If (row - mRows.Fixed) Mod 2 = 1 AndAlso (mStyles.Alternate.mBackColor.HasValue OrElse mStyles.Alternate.mForeColor.HasValue) Then Return mStyles.Alternate
            Return mStyles.Normal
        End Function
        ''' <summary>The style object a cell is shown with: its own, else its row's, else its column's, else the base style.</summary>
        Friend Function GetDisplayStyleObject(row As Integer, col As Integer) As CellStyle
            Dim s As CellStyle = GetCellStyle(row, col)
            If s IsNot Nothing Then Return s
            If mRows(row).Style IsNot Nothing Then Return mRows(row).Style
            If row < mRows.Fixed Then
                If mCols(col).StyleFixedOrNothing IsNot Nothing Then Return mCols(col).StyleFixedOrNothing
            ElseIf mCols(col).StyleOrNothing IsNot Nothing Then
                Return mCols(col).StyleOrNothing
            End If
            Return BaseStyle(row, col)
        End Function
        ''' <summary>All the layers of a cell's style merged, for drawing.</summary>
        Friend Function ComposeStyle(row As Integer, col As Integer) As CellStyle
            Dim s As New CellStyle(Nothing, "_display")
            s.MergeFrom(mStyles.Normal)
            Dim b As CellStyle = BaseStyle(row, col)
            If b IsNot mStyles.Normal Then s.MergeFrom(b)
            If row < mRows.Fixed Then
                s.MergeFrom(mCols(col).StyleFixedOrNothing)
            Else
                s.MergeFrom(mCols(col).StyleOrNothing)
            End If
            s.MergeFrom(mRows(row).Style)
            s.MergeFrom(GetCellStyle(row, col))
            If s.mFont Is Nothing Then s.mFont = Font
            Return s
        End Function

        Public Function GetCellRange(row As Integer, col As Integer) As CellRange
            Return New CellRange(Me, row, col, row, col)
        End Function
        Public Function GetCellRange(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer) As CellRange
            Return New CellRange(Me, row1, col1, row2, col2)
        End Function

        ''' <summary>The cell's check box: the one set on it, else Checked/Unchecked from a Boolean value, else None.</summary>
        Public Function GetCellCheck(row As Integer, col As Integer) As CheckEnum
            Dim chk As CheckEnum
            If mRows(row).CellChecks.TryGetValue(mCols(col), chk) Then Return chk
            Dim v As Object = GetData(row, col)
            If TypeOf v Is Boolean Then Return If(CBool(v), CheckEnum.Checked, CheckEnum.Unchecked)
            ' A column given the Boolean type shows its values (0/1 from the data) as check boxes.
            If mCols(col).DataType Is GetType(Boolean) AndAlso row >= mRows.Fixed AndAlso Not mRows(row).mIsNode Then
                Dim b As Boolean = False
                If v IsNot Nothing AndAlso Not IsDBNull(v) AndAlso Not Boolean.TryParse(v.ToString, b) AndAlso IsNumeric(v) Then b = CDec(v) <> 0
                Return If(b, CheckEnum.Checked, CheckEnum.Unchecked)
            End If
            Return CheckEnum.None
        End Function
        Public Sub SetCellCheck(row As Integer, col As Integer, check As CheckEnum)
            Dim c As Column = mCols(col)
            If check = CheckEnum.None Then
                mRows(row).CellChecks.Remove(c)
            Else
                mRows(row).CellChecks(c) = check
            End If
            ' A Boolean cell keeps its value in step with its box.
            If c.DataType Is GetType(Boolean) OrElse TypeOf GetData(row, col) Is Boolean Then
                If check = CheckEnum.Checked OrElse check = CheckEnum.Unchecked Then SetData(row, col, check = CheckEnum.Checked)
            End If
            If mRedraw Then Invalidate()
        End Sub
        Public Function GetCellImage(row As Integer, col As Integer) As Image
            Dim img As Image = Nothing
            mRows(row).CellImages.TryGetValue(mCols(col), img)
            Return img
        End Function
        Public Sub SetCellImage(row As Integer, col As Integer, image As Image)
            If image Is Nothing Then
                mRows(row).CellImages.Remove(mCols(col))
            Else
                mRows(row).CellImages(mCols(col)) = image
            End If
            If mRedraw Then Invalidate()
        End Sub
#End Region

#Region " Cursor and selection "
        Public Event BeforeRowColChange As RangeEventHandler
        Public Event AfterRowColChange As RangeEventHandler
        Public Event RowColChange As EventHandler
        Public Event BeforeSelChange As RangeEventHandler
        Public Event AfterSelChange As RangeEventHandler
        Public Event CellChanged As RowColEventHandler
        Public Event AfterAddRow As RowColEventHandler
        Public Event BeforeDeleteRow As RowColEventHandler
        Public Event CellButtonClick As RowColEventHandler
        Public Event BeforeScroll As RangeEventHandler
        Public Event BeforeResizeColumn As RowColEventHandler
        Public Event AfterResizeColumn As RowColEventHandler
        Public Event AfterResizeRow As RowColEventHandler

        ''' <summary>The cursor row (-1 when none). Setting it moves the cursor and collapses the selection there.</summary>
        Public Property Row As Integer
            Get
                Return mRow
            End Get
            Set(value As Integer)
                [Select](value, mCol, False)
            End Set
        End Property
        Public Property Col As Integer
            Get
                Return mCol
            End Get
            Set(value As Integer)
                [Select](mRow, value, False)
            End Set
        End Property
        Public ReadOnly Property RowSel As Integer
            Get
                Return mRowSel
            End Get
        End Property
        Public ReadOnly Property ColSel As Integer
            Get
                Return mColSel
            End Get
        End Property
        ''' <summary>The selected block (whole rows in Row and ListBox modes).</summary>
        Public ReadOnly Property Selection As CellRange
            Get
                If SelectionMode = SelectionModeEnum.Row OrElse SelectionMode = SelectionModeEnum.RowRange OrElse SelectionMode = SelectionModeEnum.ListBox Then
                    Return New CellRange(Me, mRow, mCols.Fixed, mRowSel, mCols.Count - 1)
                End If
                Return New CellRange(Me, mRow, mCol, mRowSel, mColSel)
            End Get
        End Property

        Public Sub [Select](row As Integer, col As Integer)
            [Select](row, col, True)
        End Sub
        Public Sub [Select](row As Integer, col As Integer, show As Boolean)
            [Select](row, col, row, col, show)
        End Sub
        Public Sub [Select](row As Integer, col As Integer, rowSel As Integer, colSel As Integer)
            [Select](row, col, rowSel, colSel, True)
        End Sub
        Public Sub [Select](range As CellRange)
            [Select](range.r1, range.c1, range.r2, range.c2, True)
        End Sub
        Public Sub [Select](range As CellRange, show As Boolean)
            [Select](range.r1, range.c1, range.r2, range.c2, show)
        End Sub
        ''' <summary>
        ''' Moves the cursor to (Row, Col) and extends the selection to (RowSel, ColSel), raising the
        ''' Before/After RowColChange and SelChange events; a handler may cancel the move.
        ''' </summary>
        Public Sub [Select](row As Integer, col As Integer, rowSel As Integer, colSel As Integer, show As Boolean)
            row = Math.Min(Math.Max(row, -1), mRows.Count - 1)
            col = Math.Min(Math.Max(col, -1), mCols.Count - 1)
            rowSel = Math.Min(Math.Max(rowSel, -1), mRows.Count - 1)
            colSel = Math.Min(Math.Max(colSel, -1), mCols.Count - 1)
            Dim cellChange As Boolean = row <> mRow OrElse col <> mCol
            Dim selChange As Boolean = cellChange OrElse rowSel <> mRowSel OrElse colSel <> mColSel
            If Not selChange Then
                If show AndAlso row >= 0 AndAlso col >= 0 Then ShowCell(row, col)
                Return
            End If
            If mEditor IsNot Nothing AndAlso cellChange Then
                If Not FinishEditing(False) Then Return
            End If
            Dim oldRange As New CellRange(Me, mRow, mCol, mRowSel, mColSel)
            Dim newRange As New CellRange(Me, row, col, rowSel, colSel)
            If cellChange Then
                Dim e As New RangeEventArgs(oldRange, newRange)
                RaiseEvent BeforeRowColChange(Me, e)
                If e.Cancel Then Return
            End If
            Dim es As New RangeEventArgs(oldRange, newRange)
            RaiseEvent BeforeSelChange(Me, es)
            If es.Cancel Then Return
            mRow = row : mCol = col : mRowSel = rowSel : mColSel = colSel
            If SelectionMode = SelectionModeEnum.ListBox AndAlso Not mListBoxKeep AndAlso row >= mRows.Fixed Then
                mSelectedRows.Clear()
                mSelectedRows.Add(mRows(row))
            End If
            If show AndAlso row >= 0 AndAlso col >= 0 Then ShowCell(row, col)
            Invalidate()
            If cellChange Then
                RaiseEvent AfterRowColChange(Me, New RangeEventArgs(oldRange, newRange))
            End If
            mSelChangeRaised = True
            RaiseEvent AfterSelChange(Me, New RangeEventArgs(oldRange, newRange))
            If cellChange Then OnRowColChange()
        End Sub
        Private Sub OnRowColChange()
            RaiseEvent RowColChange(Me, EventArgs.Empty)
        End Sub

        ' Rows picked in ListBox mode.
        Private ReadOnly mSelectedRows As New HashSet(Of Row)
        Private mListBoxKeep As Boolean
        Private mSelChangeRaised As Boolean
        ''' <summary>After a ListBox pick that left the cursor where it was: AfterSelChange still tells of the new set of rows.</summary>
        Private Sub ListBoxPicked(raisedBefore As Boolean)
            If mSelChangeRaised AndAlso Not raisedBefore Then Return
            Dim sel As CellRange = Selection
            RaiseEvent AfterSelChange(Me, New RangeEventArgs(sel, sel))
        End Sub
        Friend Function IsRowSelected(r As Row) As Boolean
            If SelectionMode = SelectionModeEnum.ListBox Then Return mSelectedRows.Contains(r)
            Return r.Index >= Math.Min(mRow, mRowSel) AndAlso r.Index <= Math.Max(mRow, mRowSel) AndAlso r.Index >= mRows.Fixed
        End Function
        Friend Sub SetRowSelected(r As Row, value As Boolean)
            If value Then mSelectedRows.Add(r) Else mSelectedRows.Remove(r)
            Invalidate()
        End Sub
#End Region

    End Class

    Public Delegate Sub RowColEventHandler(sender As Object, e As RowColEventArgs)
    Public Delegate Sub RangeEventHandler(sender As Object, e As RangeEventArgs)
    Public Delegate Sub SortColEventHandler(sender As Object, e As SortColEventArgs)
    Public Delegate Sub ValidateEditEventHandler(sender As Object, e As ValidateEditEventArgs)
    Public Delegate Sub KeyEditEventHandler(sender As Object, e As KeyEditEventArgs)
    Public Delegate Sub OwnerDrawCellEventHandler(sender As Object, e As OwnerDrawCellEventArgs)

End Namespace
