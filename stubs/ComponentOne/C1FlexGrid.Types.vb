' Stand-in for ComponentOne C1FlexGrid (C1.Win.C1FlexGrid): the grid's parts - enums, event arguments,
' cell styles, cell ranges, rows, columns, their collections and the outline node. Only the members the
' code calls. The grid itself is in C1FlexGrid.vb. Written from the callers; see the README ("Stand-ins").
Imports System.ComponentModel

Namespace C1.Win.C1FlexGrid.Util.BaseControls
    Public Enum BorderStyleEnum
        None = 0
        FixedSingle = 1
        Fixed3D = 2
        Light3D = 3
        Flat = 4
    End Enum
End Namespace

Namespace C1.Win.C1FlexGrid

#Region " Enums "
    Public Enum AggregateEnum
        None = 0
        Clear = 1
        Sum = 2
        Percent = 3
        Count = 4
        Average = 5
        Max = 6
        Min = 7
    End Enum
    Public Enum AllowDraggingEnum
        None = 0
        Columns = 1
        Rows = 2
        Both = 3
    End Enum
    Public Enum AllowMergingEnum
        None = 0
        Free = 1
        RestrictRows = 2
        RestrictColumns = 3
        RestrictAll = 4
        FixedOnly = 5
        Spill = 6
        Nodes = 7
        Custom = 8
    End Enum
    Public Enum AllowResizingEnum
        None = 0
        Columns = 1
        Rows = 2
        Both = 3
    End Enum
    Public Enum AllowSortingEnum
        None = 0
        SingleColumn = 1
        MultiColumn = 2
    End Enum
    Public Enum AutoSearchEnum
        None = 0
        FromTop = 1
        FromCursor = 2
    End Enum
    <Flags> Public Enum AutoSizeFlags
        None = 0
        SameSize = 1
        IgnoreHidden = 2
        IgnoreMerged = 4
    End Enum
    Public Enum BorderDirEnum
        Both = 0
        Horizontal = 1
        Vertical = 2
    End Enum
    Public Enum BorderStyleEnum
        None = 0
        Flat = 1
        [Double] = 2
        Raised = 3
        Inset = 4
        Groove = 5
        Fillet = 6
        Dotted = 7
    End Enum
    Public Enum CellStyleEnum
        Normal = 0
        Alternate
        Fixed
        Highlight
        Focus
        Editor
        Search
        Frozen
        NewRow
        EmptyArea
        GrandTotal
        Subtotal0
        Subtotal1
        Subtotal2
        Subtotal3
        Subtotal4
        Subtotal5
    End Enum
    Public Enum CheckEnum
        None = 0
        Checked = 1
        Unchecked = 2
        TSChecked = 3
        TSUnchecked = 4
        TSGrayed = 5
        Grayed = 5
    End Enum
    <Flags> Public Enum ClearFlags
        Content = 1
        Style = 2
        UserData = 4
        All = 7
    End Enum
    Public Enum DisplayEnum
        TextOnly = 0
        ImageOnly = 1
        Stack = 2
        Overlay = 3
        None = 4
    End Enum
    Public Enum DrawModeEnum
        Normal = 0
        OwnerDraw = 1
    End Enum
    Public Enum DropModeEnum
        None = 0
        Manual = 1
    End Enum
    <Flags> Public Enum EditFlags
        None = 0
    End Enum
    <Flags> Public Enum FileFlags
        None = 0
        IncludeFixedCells = 1
        VisibleOnly = 2
        SelectedRowsOnly = 4
        OpenXml = 8
    End Enum
    Public Enum FileFormatEnum
        TextComma = 0
        TextTab = 1
        Excel = 2
        Binary = 3
        TextCustom = 4
    End Enum
    Public Enum FocusRectEnum
        None = 0
        Light = 1
        Heavy = 2
        Solid = 3
        Raised = 4
        Inset = 5
    End Enum
    Public Enum GlyphEnum
        Ascending = 0
        Descending
        Checked
        Unchecked
        Grayed
        Collapsed
        Expanded
        DBCursor
        DBAdd
    End Enum
    Public Enum HighLightEnum
        Never = 0
        Always = 1
        WithFocus = 2
    End Enum
    Public Enum HitTestTypeEnum
        None = 0
        Cell = 1
        ColumnHeader = 2
        RowHeader = 3
    End Enum
    Public Enum ImageAlignEnum
        LeftTop = 0
        LeftCenter
        LeftBottom
        CenterTop
        CenterCenter
        CenterBottom
        RightTop
        RightCenter
        RightBottom
        Scale
        Stretch
        Tile
        Hide
    End Enum
    Public Enum KeyActionEnum
        None = 0
        MoveDown = 1
        MoveAcross = 2
        MoveAcrossOut = 3
    End Enum
    Public Enum SelectionModeEnum
        [Default] = 0
        Cell = 1
        CellRange = 2
        Row = 3
        RowRange = 4
        Column = 5
        ColumnRange = 6
        ListBox = 7
    End Enum
    <Flags> Public Enum SortFlags
        None = 0
        Ascending = 1
        Descending = 2
        AsDisplayed = 4
        IgnoreCase = 8
        UseColSort = 16
    End Enum
    Public Enum SubtotalPositionEnum
        AboveData = 0
        BelowData = 1
    End Enum
    Public Enum TextAlignEnum
        LeftTop = 0
        LeftCenter
        LeftBottom
        CenterTop
        CenterCenter
        CenterBottom
        RightTop
        RightCenter
        RightBottom
        GeneralTop
        GeneralCenter
        GeneralBottom
    End Enum
    <Flags> Public Enum TreeStyleFlags
        None = 0
        Lines = 1
        Symbols = 2
        ButtonBar = 4
        Leaf = 8
        Simple = Lines Or Symbols
        Complete = Lines Or Symbols Or ButtonBar
        SimpleLeaf = Simple Or Leaf
        CompleteLeaf = Complete Or Leaf
    End Enum
#End Region

#Region " Event arguments "
    Public Class RowColEventArgs
        Inherits EventArgs
        Public Sub New(row As Integer, col As Integer)
            Me.Row = row
            Me.Col = col
        End Sub
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public Property Cancel As Boolean
    End Class
    Public Class ValidateEditEventArgs
        Inherits RowColEventArgs
        Public Sub New(row As Integer, col As Integer)
            MyBase.New(row, col)
        End Sub
    End Class
    Public Class KeyEditEventArgs
        Inherits KeyEventArgs
        Public Sub New(row As Integer, col As Integer, keyData As Keys)
            MyBase.New(keyData)
            Me.Row = row
            Me.Col = col
        End Sub
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
    End Class
    Public Class RangeEventArgs
        Inherits EventArgs
        Public Sub New(oldRange As CellRange, newRange As CellRange)
            Me.OldRange = oldRange
            Me.NewRange = newRange
        End Sub
        Public ReadOnly Property OldRange As CellRange
        Public ReadOnly Property NewRange As CellRange
        Public Property Cancel As Boolean
    End Class
    Public Class SortColEventArgs
        Inherits EventArgs
        Public Sub New(col As Integer, order As SortFlags)
            Me.Col = col
            Me.Order = order
        End Sub
        Public ReadOnly Property Col As Integer
        Public ReadOnly Property Order As SortFlags
        Public Property Cancel As Boolean
        Public Property Handled As Boolean
    End Class
    Public Class OwnerDrawCellEventArgs
        Inherits EventArgs
        Public Sub New(g As Graphics, row As Integer, col As Integer, bounds As Rectangle, style As CellStyle, text As String, image As Image)
            Me.Graphics = g
            Me.Row = row
            Me.Col = col
            Me.Bounds = bounds
            Me.Style = style
            Me.Text = text
            Me.Image = image
        End Sub
        Public ReadOnly Property Graphics As Graphics
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public ReadOnly Property Bounds As Rectangle
        Public Property Style As CellStyle
        Public Property Text As String
        Public Property Image As Image
        Public Property Handled As Boolean
    End Class
    Public Structure HitTestInfo
        Public Sub New(row As Integer, col As Integer, type As HitTestTypeEnum)
            Me.Row = row
            Me.Column = col
            Me.Type = type
        End Sub
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property Type As HitTestTypeEnum
    End Structure
#End Region

#Region " Styles "
    ''' <summary>A cell border; only a flat line of a colour and width is drawn.</summary>
    Public Class CellBorder
        Friend Owner As CellStyle
        Friend IsSet As Boolean
        Private mColor As Color = SystemColors.ControlDark
        Private mDirection As BorderDirEnum = BorderDirEnum.Both
        Private mStyle As BorderStyleEnum = BorderStyleEnum.Flat
        Private mWidth As Integer = 1
        Public Property Color As Color
            Get
                Return mColor
            End Get
            Set(value As Color)
                mColor = value : Changed()
            End Set
        End Property
        Public Property Direction As BorderDirEnum
            Get
                Return mDirection
            End Get
            Set(value As BorderDirEnum)
                mDirection = value : Changed()
            End Set
        End Property
        Public Property Style As BorderStyleEnum
            Get
                Return mStyle
            End Get
            Set(value As BorderStyleEnum)
                mStyle = value : Changed()
            End Set
        End Property
        Public Property Width As Integer
            Get
                Return mWidth
            End Get
            Set(value As Integer)
                mWidth = value : Changed()
            End Set
        End Property
        Private Sub Changed()
            IsSet = True
            If Owner IsNot Nothing Then Owner.Changed()
        End Sub
        Friend Sub CopyFrom(b As CellBorder)
            mColor = b.mColor : mDirection = b.mDirection : mStyle = b.mStyle : mWidth = b.mWidth : IsSet = b.IsSet
        End Sub
    End Class

    ''' <summary>
    ''' A set of display settings. A setting left unset falls back to the style beneath it when a
    ''' cell is drawn (cell, row, column, then the grid's Normal/Alternate/Fixed/Subtotal styles).
    ''' </summary>
    Public Class CellStyle
        Friend Grid As C1FlexGrid
        Private mName As String
        Friend mBackColor As Color?
        Friend mForeColor As Color?
        Friend mFont As Font
        Friend mTextAlign As TextAlignEnum?
        Friend mImageAlign As ImageAlignEnum?
        Friend mWordWrap As Boolean?
        Friend mDisplay As DisplayEnum?
        Friend mFormat As String
        Private ReadOnly mBorder As New CellBorder

        Friend Sub New(grid As C1FlexGrid, name As String)
            Me.Grid = grid
            mName = name
            mBorder.Owner = Me
        End Sub
        Public ReadOnly Property Name As String
            Get
                Return mName
            End Get
        End Property
        Public Property BackColor As Color
            Get
                Return If(mBackColor, Fallback().BackColor)
            End Get
            Set(value As Color)
                mBackColor = value : Changed()
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return If(mForeColor, Fallback().ForeColor)
            End Get
            Set(value As Color)
                mForeColor = value : Changed()
            End Set
        End Property
        Public Property Font As Font
            Get
                If mFont Is Nothing AndAlso Grid IsNot Nothing AndAlso Grid.Styles IsNot Nothing AndAlso Grid.Styles.Normal Is Me Then Return Grid.Font
                Return If(mFont, Fallback().Font)
            End Get
            Set(value As Font)
                mFont = value : Changed()
            End Set
        End Property
        Public Property TextAlign As TextAlignEnum
            Get
                Return If(mTextAlign, Fallback().TextAlign)
            End Get
            Set(value As TextAlignEnum)
                ' Setting the alignment it already has (as an owner-drawn cell does on every paint) repaints nothing.
                If mTextAlign.HasValue AndAlso mTextAlign.Value = value Then Return
                mTextAlign = value : Changed()
            End Set
        End Property
        Public Property ImageAlign As ImageAlignEnum
            Get
                Return If(mImageAlign, Fallback().ImageAlign)
            End Get
            Set(value As ImageAlignEnum)
                mImageAlign = value : Changed()
            End Set
        End Property
        Public Property WordWrap As Boolean
            Get
                Return If(mWordWrap, Fallback().WordWrap)
            End Get
            Set(value As Boolean)
                mWordWrap = value : Changed()
            End Set
        End Property
        Public Property Display As DisplayEnum
            Get
                Return If(mDisplay, Fallback().Display)
            End Get
            Set(value As DisplayEnum)
                mDisplay = value : Changed()
            End Set
        End Property
        Public ReadOnly Property Border As CellBorder
            Get
                Return mBorder
            End Get
        End Property
        ''' <summary>Unsets every setting, so the style shows whatever lies beneath it.</summary>
        Public Sub Clear()
            mBackColor = Nothing : mForeColor = Nothing : mFont = Nothing : mTextAlign = Nothing
            mImageAlign = Nothing : mWordWrap = Nothing : mDisplay = Nothing : mFormat = Nothing
            mBorder.IsSet = False
            Changed()
        End Sub

        Friend Sub Changed()
            If Grid IsNot Nothing Then Grid.Invalidate()
        End Sub
        ''' <summary>The style an unset setting is read from: the grid's Normal style, or the built-in defaults.</summary>
        Private Function Fallback() As CellStyle
            If Grid IsNot Nothing AndAlso Grid.Styles IsNot Nothing AndAlso Grid.Styles.Normal IsNot Me Then Return Grid.Styles.Normal
            Return DefaultStyle
        End Function
        Private Shared ReadOnly DefaultStyle As CellStyle = MakeDefault()
        Private Shared Function MakeDefault() As CellStyle
            Dim s As New CellStyle(Nothing, "Default")
            s.mBackColor = SystemColors.Window : s.mForeColor = SystemColors.WindowText
            s.mFont = Control.DefaultFont : s.mTextAlign = TextAlignEnum.GeneralCenter
            s.mImageAlign = ImageAlignEnum.LeftCenter : s.mWordWrap = False : s.mDisplay = DisplayEnum.Stack
            Return s
        End Function

        ''' <summary>Copies the settings that are set in Other over this style's.</summary>
        Friend Sub MergeFrom(other As CellStyle)
            If other Is Nothing Then Return
            If other.mBackColor.HasValue Then mBackColor = other.mBackColor
            If other.mForeColor.HasValue Then mForeColor = other.mForeColor
            If other.mFont IsNot Nothing Then mFont = other.mFont
            If other.mTextAlign.HasValue Then mTextAlign = other.mTextAlign
            If other.mImageAlign.HasValue Then mImageAlign = other.mImageAlign
            If other.mWordWrap.HasValue Then mWordWrap = other.mWordWrap
            If other.mDisplay.HasValue Then mDisplay = other.mDisplay
            If other.mFormat IsNot Nothing Then mFormat = other.mFormat
            If other.mBorder.IsSet Then mBorder.CopyFrom(other.mBorder)
        End Sub

        ''' <summary>Reads a StyleInfo body such as "BackColor:Red;Font:Segoe UI, 9pt;TextAlign:LeftCenter;".</summary>
        Friend Sub ParseDefinition(body As String)
            For Each kv In C1FlexGrid.SplitDefinition(body)
                Try
                    Select Case kv.Key.ToLowerInvariant
                        Case "backcolor" : mBackColor = ParseColor(kv.Value)
                        Case "forecolor" : mForeColor = ParseColor(kv.Value)
                        Case "font" : mFont = CType(New FontConverter().ConvertFromInvariantString(kv.Value), Font)
                        Case "textalign" : mTextAlign = CType([Enum].Parse(GetType(TextAlignEnum), kv.Value, True), TextAlignEnum)
                        Case "imagealign" : mImageAlign = CType([Enum].Parse(GetType(ImageAlignEnum), kv.Value, True), ImageAlignEnum)
                        Case "wordwrap" : mWordWrap = CBool(kv.Value)
                        Case "format" : mFormat = kv.Value
                    End Select
                Catch ex As Exception
                    ' A setting this stand-in cannot read is left unset.
                End Try
            Next
        End Sub
        Private Shared Function ParseColor(s As String) As Color
            Dim parts = s.Split(","c)
            If parts.Length = 3 Then Return Color.FromArgb(CInt(parts(0)), CInt(parts(1)), CInt(parts(2)))
            If parts.Length = 4 Then Return Color.FromArgb(CInt(parts(0)), CInt(parts(1)), CInt(parts(2)), CInt(parts(3)))
            Return Color.FromName(s.Trim)
        End Function
    End Class

    ''' <summary>The grid's named styles: the built-in ones (Normal, Alternate, Fixed, Subtotal0...) and those the code adds.</summary>
    Public Class CellStyleCollection
        Private ReadOnly mGrid As C1FlexGrid
        Private ReadOnly mStyles As New Dictionary(Of String, CellStyle)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(grid As C1FlexGrid)
            mGrid = grid
            For Each n As String In [Enum].GetNames(GetType(CellStyleEnum))
                mStyles(n) = New CellStyle(grid, n)
            Next
            With mStyles("Fixed")
                .mBackColor = SystemColors.Control : .mForeColor = SystemColors.ControlText
            End With
            With mStyles("Highlight")
                .mBackColor = SystemColors.Highlight : .mForeColor = SystemColors.HighlightText
            End With
            mStyles("EmptyArea").mBackColor = SystemColors.AppWorkspace
            With mStyles("GrandTotal")
                .mBackColor = Color.Black : .mForeColor = Color.White
            End With
            With mStyles("Subtotal0")
                .mBackColor = Color.DarkGray : .mForeColor = Color.White
            End With
            For i As Integer = 1 To 5
                With mStyles("Subtotal" & i)
                    .mBackColor = Color.FromArgb(255 - 20 * (5 - i), 255 - 20 * (5 - i), 255 - 20 * (5 - i))
                    .mForeColor = Color.Black
                End With
            Next
        End Sub

        ''' <summary>The named style, or Nothing when there is none of that name.</summary>
        Default Public ReadOnly Property Item(name As String) As CellStyle
            Get
                Dim s As CellStyle = Nothing
                If name IsNot Nothing AndAlso mStyles.TryGetValue(name, s) Then Return s
                Return Nothing
            End Get
        End Property
        Default Public ReadOnly Property Item(style As CellStyleEnum) As CellStyle
            Get
                Return mStyles(style.ToString)
            End Get
        End Property
        Public ReadOnly Property Normal As CellStyle
            Get
                Return mStyles("Normal")
            End Get
        End Property
        Public ReadOnly Property Alternate As CellStyle
            Get
                Return mStyles("Alternate")
            End Get
        End Property
        Public ReadOnly Property Fixed As CellStyle
            Get
                Return mStyles("Fixed")
            End Get
        End Property
        Public ReadOnly Property Frozen As CellStyle
            Get
                Return mStyles("Frozen")
            End Get
        End Property
        Public ReadOnly Property Highlight As CellStyle
            Get
                Return mStyles("Highlight")
            End Get
        End Property
        Public ReadOnly Property EmptyArea As CellStyle
            Get
                Return mStyles("EmptyArea")
            End Get
        End Property
        ''' <summary>Adds a style of that name (or returns the one already there), optionally with BasedOn's settings.</summary>
        Public Function Add(name As String) As CellStyle
            Return Add(name, Nothing)
        End Function
        Public Function Add(name As String, basedOn As CellStyle) As CellStyle
            Dim s As CellStyle = Item(name)
            If s Is Nothing Then
                s = New CellStyle(mGrid, name)
                mStyles(name) = s
            End If
            If basedOn IsNot Nothing Then
                s.MergeFrom(basedOn)
                ' A style based on Normal takes its actual look, font included.
                If s.mFont Is Nothing Then s.mFont = basedOn.Font
            End If
            Return s
        End Function
        Public Sub Remove(name As String)
            If [Enum].IsDefined(GetType(CellStyleEnum), name) Then Return
            mStyles.Remove(name)
        End Sub
    End Class
#End Region

#Region " Cell ranges "
    ''' <summary>
    ''' A block of cells of one grid. Reading and writing Data, Style and StyleNew go straight to the
    ''' grid's cells (a class, so a range returned by GetCellRange can be written through).
    ''' </summary>
    Public Class CellRange
        ''' <summary>
        ''' Because this CellRange is a class, assigning a range to another variable and then
        ''' changing r1, c1, r2 or c2 through either one changes both. The library's CellRange is a
        ''' structure, so its copies stay independent.
        ''' </summary>
        Friend Grid As C1FlexGrid
        Public r1 As Integer
        Public c1 As Integer
        Public r2 As Integer
        Public c2 As Integer

        Public Sub New()
            r1 = -1 : c1 = -1 : r2 = -1 : c2 = -1
        End Sub
        Friend Sub New(grid As C1FlexGrid, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer)
            Me.Grid = grid
            r1 = row1 : c1 = col1 : r2 = row2 : c2 = col2
        End Sub
        Public ReadOnly Property TopRow As Integer
            Get
                Return Math.Min(r1, r2)
            End Get
        End Property
        Public ReadOnly Property BottomRow As Integer
            Get
                Return Math.Max(r1, r2)
            End Get
        End Property
        Public ReadOnly Property LeftCol As Integer
            Get
                Return Math.Min(c1, c2)
            End Get
        End Property
        Public ReadOnly Property RightCol As Integer
            Get
                Return Math.Max(c1, c2)
            End Get
        End Property
        Public ReadOnly Property IsValid As Boolean
            Get
                If Grid Is Nothing Then Return False
                Return TopRow >= 0 AndAlso LeftCol >= 0 AndAlso BottomRow < Grid.Rows.Count AndAlso RightCol < Grid.Cols.Count
            End Get
        End Property
        Friend Function Contains(row As Integer, col As Integer) As Boolean
            Return row >= TopRow AndAlso row <= BottomRow AndAlso col >= LeftCol AndAlso col <= RightCol
        End Function

        ''' <summary>The top-left cell's value; setting it writes every cell of the range.</summary>
        Public Property Data As Object
            Get
                Return Grid(TopRow, LeftCol)
            End Get
            Set(value As Object)
                For r As Integer = TopRow To BottomRow
                    For c As Integer = LeftCol To RightCol
                        Grid(r, c) = value
                    Next
                Next
            End Set
        End Property
        ''' <summary>The style set on the top-left cell (Nothing when none); setting it sets every cell of the range.</summary>
        Public Property Style As CellStyle
            Get
                Return Grid.GetCellStyle(TopRow, LeftCol)
            End Get
            Set(value As CellStyle)
                For r As Integer = TopRow To BottomRow
                    For c As Integer = LeftCol To RightCol
                        Grid.SetCellStyle(r, c, value)
                    Next
                Next
            End Set
        End Property
        ''' <summary>The range's own style; when its cells have none yet, a new one is made and given to them all.</summary>
        Public ReadOnly Property StyleNew As CellStyle
            Get
                Dim s As CellStyle = Style
                If s Is Nothing OrElse Not s.Name.StartsWith("_cell") Then
                    Dim own As CellStyle = Grid.NewCellStyle()
                    own.MergeFrom(s)
                    s = own
                    Style = s
                End If
                Return s
            End Get
        End Property
        ''' <summary>The style the top-left cell is drawn with: its own, else its row's, else its column's, else the grid's base style.</summary>
        Public ReadOnly Property StyleDisplay As CellStyle
            Get
                Return Grid.GetDisplayStyleObject(TopRow, LeftCol)
            End Get
        End Property
    End Class

    ''' <summary>The ranges drawn as one cell when AllowMerging is Custom.</summary>
    Public Class CellRangeCollection
        Private ReadOnly mGrid As C1FlexGrid
        Friend ReadOnly List As New List(Of CellRange)
        Friend Sub New(grid As C1FlexGrid)
            mGrid = grid
        End Sub
        Public Function Add(range As CellRange) As Integer
            List.Add(New CellRange(mGrid, range.r1, range.c1, range.r2, range.c2))
            mGrid.Invalidate()
            Return List.Count - 1
        End Function
        Public Sub Clear()
            List.Clear()
            mGrid.Invalidate()
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property
    End Class
#End Region

#Region " Rows, columns and the tree "
    ''' <summary>The outline state of a node row.</summary>
    Public Class Node
        Private ReadOnly mRow As Row
        Friend Sub New(row As Row)
            mRow = row
        End Sub
        Public ReadOnly Property Level As Integer
            Get
                Return mRow.mLevel
            End Get
        End Property
        Public ReadOnly Property Row As Row
            Get
                Return mRow
            End Get
        End Property
        Public Property Collapsed As Boolean
            Get
                Return mRow.mCollapsed
            End Get
            Set(value As Boolean)
                mRow.Grid.SetCollapsed(mRow, value)
            End Set
        End Property
        Public Property Expanded As Boolean
            Get
                Return Not mRow.mCollapsed
            End Get
            Set(value As Boolean)
                mRow.Grid.SetCollapsed(mRow, Not value)
            End Set
        End Property
    End Class

    ''' <summary>One grid row. Unbound values are kept per column; a bound row reads and writes its DataRowView.</summary>
    ''' <summary>What a row and a column share: the grid, the place in it, visibility and user settings.</summary>
    Public MustInherit Class RowCol
        Friend Grid As C1FlexGrid
        Friend mIndex As Integer
        Private mVisible As Boolean = True

        Friend Sub New(grid As C1FlexGrid)
            Me.Grid = grid
        End Sub
        Public ReadOnly Property Index As Integer
            Get
                Return mIndex
            End Get
        End Property
        Public Property UserData As Object
        Public Property AllowMerging As Boolean
        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                Grid.LayoutChanged()
            End Set
        End Property
    End Class

    Public Class Row
        Inherits RowCol
        Friend ReadOnly Values As New Dictionary(Of Column, Object)
        Friend ReadOnly CellStyles As New Dictionary(Of Column, CellStyle)
        Friend ReadOnly CellChecks As New Dictionary(Of Column, CheckEnum)
        Friend ReadOnly CellImages As New Dictionary(Of Column, Image)
        Friend mDataSource As DataRowView
        Friend mIsNode As Boolean
        Friend mLevel As Integer
        Friend mCollapsed As Boolean
        Friend mHiddenByNode As Boolean
        Friend mIsNew As Boolean
        Friend mIsSubtotal As Boolean
        Private mHeight As Integer = -1
        Private mStyle As CellStyle
        Private mNode As Node

        Friend Sub New(grid As C1FlexGrid)
            MyBase.New(grid)
        End Sub
        Default Public Property Item(col As Integer) As Object
            Get
                Return Grid(mIndex, col)
            End Get
            Set(value As Object)
                Grid(mIndex, col) = value
            End Set
        End Property
        Default Public Property Item(colName As String) As Object
            Get
                Return Grid(mIndex, colName)
            End Get
            Set(value As Object)
                Grid(mIndex, colName) = value
            End Set
        End Property
        Public ReadOnly Property DataSource As Object
            Get
                Return mDataSource
            End Get
        End Property
        Public Property Selected As Boolean
            Get
                Return Grid.IsRowSelected(Me)
            End Get
            Set(value As Boolean)
                Grid.SetRowSelected(Me, value)
            End Set
        End Property
        Public ReadOnly Property IsNew As Boolean
            Get
                Return mIsNew
            End Get
        End Property
        Public Property IsNode As Boolean
            Get
                Return mIsNode
            End Get
            Set(value As Boolean)
                mIsNode = value
                If Not value Then mCollapsed = False
                Grid.UpdateOutline()
            End Set
        End Property
        ''' <summary>The row's outline node, or Nothing when the row is not a node.</summary>
        Public ReadOnly Property Node As Node
            Get
                If Not mIsNode Then Return Nothing
                If mNode Is Nothing Then mNode = New Node(Me)
                Return mNode
            End Get
        End Property
        Friend ReadOnly Property IsShown As Boolean
            Get
                Return Visible AndAlso Not mHiddenByNode
            End Get
        End Property
        ''' <summary>The row's own height, or -1 for the grid's default.</summary>
        Public Property Height As Integer
            Get
                Return mHeight
            End Get
            Set(value As Integer)
                mHeight = value
                Grid.LayoutChanged()
            End Set
        End Property
        Public Property HeightDisplay As Integer
            Get
                If Not IsShown Then Return 0
                Return If(mHeight >= 0, mHeight, Grid.Rows.DefaultSize)
            End Get
            Set(value As Integer)
                Height = value
            End Set
        End Property
        Public ReadOnly Property Top As Integer
            Get
                Return Grid.RowTop(mIndex)
            End Get
        End Property
        Public Property Style As CellStyle
            Get
                Return mStyle
            End Get
            Set(value As CellStyle)
                mStyle = value
                Grid.Invalidate()
            End Set
        End Property
        Public ReadOnly Property StyleNew As CellStyle
            Get
                If mStyle Is Nothing Then mStyle = Grid.NewCellStyle()
                Return mStyle
            End Get
        End Property
        Public Sub Move(index As Integer)
            Grid.Rows.Move(mIndex, index)
        End Sub
    End Class

    ''' <summary>One grid column. A bound column carries the name of its DataColumn.</summary>
    Public Class Column
        Inherits RowCol
        Friend Field As String
        Private mName As String = ""
        Private mCaption As String = ""
        Private mWidth As Integer = -1
        Private mStyle As CellStyle
        Private mStyleFixed As CellStyle
        Private mComboList As String = ""

        Friend Sub New(grid As C1FlexGrid)
            MyBase.New(grid)
        End Sub
        Public Property Name As String
            Get
                Return mName
            End Get
            Set(value As String)
                mName = If(value, "")
            End Set
        End Property
        ''' <summary>The column heading: the text of the first fixed row's cell (kept aside when there is no fixed row).</summary>
        Public Property Caption As String
            Get
                If Grid.Rows.Fixed > 0 Then
                    Dim v As Object = Grid(0, mIndex)
                    Return If(v Is Nothing OrElse IsDBNull(v), "", v.ToString)
                End If
                Return mCaption
            End Get
            Set(value As String)
                mCaption = If(value, "")
                If Grid.Rows.Fixed > 0 Then Grid(0, mIndex) = mCaption
            End Set
        End Property
        Public Property DataType As Type
        Public Property Format As String = ""
        Public Property ComboList As String
            Get
                Return mComboList
            End Get
            Set(value As String)
                mComboList = If(value, "")
            End Set
        End Property
        ''' <summary>The editor control used for this column's cells (any control).</summary>
        Public Property Editor As Control
        Public Property AllowSorting As Boolean = True
        Public Property AllowEditing As Boolean = True
        Public Property Sort As SortFlags
        ''' <summary>The column's width in pixels (the grid's default width when none was set).</summary>
        Public Property Width As Integer
            Get
                Return If(mWidth >= 0, mWidth, Grid.Cols.DefaultSize)
            End Get
            Set(value As Integer)
                mWidth = value
                Grid.LayoutChanged()
            End Set
        End Property
        Public ReadOnly Property WidthDisplay As Integer
            Get
                Return If(Visible, Width, 0)
            End Get
        End Property
        Public ReadOnly Property Left As Integer
            Get
                Return Grid.ColLeft(mIndex)
            End Get
        End Property
        Public ReadOnly Property Right As Integer
            Get
                Return Left + WidthDisplay
            End Get
        End Property
        Public ReadOnly Property Style As CellStyle
            Get
                If mStyle Is Nothing Then mStyle = Grid.NewCellStyle()
                Return mStyle
            End Get
        End Property
        Friend ReadOnly Property StyleOrNothing As CellStyle
            Get
                Return mStyle
            End Get
        End Property
        Public ReadOnly Property StyleFixed As CellStyle
            Get
                If mStyleFixed Is Nothing Then mStyleFixed = Grid.NewCellStyle()
                Return mStyleFixed
            End Get
        End Property
        Friend ReadOnly Property StyleFixedOrNothing As CellStyle
            Get
                Return mStyleFixed
            End Get
        End Property
        Public ReadOnly Property StyleDisplay As CellStyle
            Get
                Return If(mStyle, Grid.Styles.Normal)
            End Get
        End Property
        Public ReadOnly Property StyleFixedDisplay As CellStyle
            Get
                Return If(mStyleFixed, Grid.Styles.Fixed)
            End Get
        End Property
        Public Property TextAlign As TextAlignEnum
            Get
                Return If(mStyle IsNot Nothing AndAlso mStyle.mTextAlign.HasValue, mStyle.mTextAlign.Value, TextAlignEnum.GeneralCenter)
            End Get
            Set(value As TextAlignEnum)
                Style.TextAlign = value
            End Set
        End Property
        Public Property TextAlignFixed As TextAlignEnum
            Get
                Return If(mStyleFixed IsNot Nothing AndAlso mStyleFixed.mTextAlign.HasValue, mStyleFixed.mTextAlign.Value, TextAlignEnum.GeneralCenter)
            End Get
            Set(value As TextAlignEnum)
                StyleFixed.TextAlign = value
            End Set
        End Property
        Public Property ImageAlign As ImageAlignEnum
            Get
                Return Style.ImageAlign
            End Get
            Set(value As ImageAlignEnum)
                Style.ImageAlign = value
            End Set
        End Property
        Public Property ImageAlignFixed As ImageAlignEnum
            Get
                Return StyleFixed.ImageAlign
            End Get
            Set(value As ImageAlignEnum)
                StyleFixed.ImageAlign = value
            End Set
        End Property
        Public Sub Move(index As Integer)
            Grid.Cols.Move(mIndex, index)
        End Sub
    End Class

    ''' <summary>What rows and columns share: the list, its count, the fixed and frozen ones at its start.</summary>
    Public MustInherit Class RowColCollection(Of T)
        Implements IEnumerable
        Protected ReadOnly mGrid As C1FlexGrid
        Friend ReadOnly List As New List(Of T)
        Private mFixed As Integer = 1
        Private mFrozen As Integer

        Friend Sub New(grid As C1FlexGrid)
            mGrid = grid
        End Sub
        Protected MustOverride Sub SetCount(n As Integer)
        Public MustOverride Function Insert(index As Integer) As T
        Default Public ReadOnly Property Item(index As Integer) As T
            Get
                Return List(index)
            End Get
        End Property
        Public Property Count As Integer
            Get
                Return List.Count
            End Get
            Set(value As Integer)
                SetCount(value)
            End Set
        End Property
        Public Property Fixed As Integer
            Get
                Return mFixed
            End Get
            Set(value As Integer)
                mFixed = Math.Max(0, value)
                If List.Count < mFixed Then SetCount(mFixed)
                mGrid.LayoutChanged()
            End Set
        End Property
        Public Property Frozen As Integer
            Get
                Return mFrozen
            End Get
            Set(value As Integer)
                mFrozen = Math.Max(0, value)
                mGrid.LayoutChanged()
            End Set
        End Property
        Public Function Add() As T
            Return Insert(List.Count)
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToArray.GetEnumerator
        End Function
    End Class

    Public Class RowCollection
        Inherits RowColCollection(Of Row)
        Private mDefaultSize As Integer = -1

        Friend Sub New(grid As C1FlexGrid)
            MyBase.New(grid)
        End Sub
        Protected Overrides Sub SetCount(n As Integer)
            mGrid.SetRowCount(n)
        End Sub
        Public Property DefaultSize As Integer
            Get
                If mDefaultSize > 0 Then Return mDefaultSize
                Return mGrid.Font.Height + 4
            End Get
            Set(value As Integer)
                mDefaultSize = value
                mGrid.LayoutChanged()
            End Set
        End Property
        Public Overrides Function Insert(index As Integer) As Row
            Dim r As New Row(mGrid)
            List.Insert(index, r)
            mGrid.RowsChanged()
            Return r
        End Function
        Public Sub Remove(index As Integer)
            mGrid.RemoveRowAt(index)
        End Sub
        Public Sub RemoveRange(index As Integer, count As Integer)
            For i As Integer = 1 To count
                mGrid.RemoveRowAt(index)
            Next
        End Sub
        Public Sub Move(oldIndex As Integer, newIndex As Integer)
            Dim r As Row = List(oldIndex)
            List.RemoveAt(oldIndex)
            List.Insert(newIndex, r)
            mGrid.RowsChanged()
        End Sub
    End Class

    Public Class ColumnCollection
        Inherits RowColCollection(Of Column)
        Private mDefaultSize As Integer = 75

        Friend Sub New(grid As C1FlexGrid)
            MyBase.New(grid)
        End Sub
        Protected Overrides Sub SetCount(n As Integer)
            mGrid.SetColCount(n)
        End Sub
        ''' <summary>The column of that name (case ignored), or Nothing.</summary>
        Default Public Overloads ReadOnly Property Item(name As String) As Column
            Get
                For Each c As Column In List
                    If String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Return Nothing
            End Get
        End Property
        Public Function Contains(name As String) As Boolean
            Return Item(name) IsNot Nothing
        End Function
        Public Function IndexOf(name As String) As Integer
            Dim c As Column = Item(name)
            Return If(c Is Nothing, -1, c.Index)
        End Function
        Public Property DefaultSize As Integer
            Get
                Return mDefaultSize
            End Get
            Set(value As Integer)
                mDefaultSize = value
                mGrid.LayoutChanged()
            End Set
        End Property
        Public Overrides Function Insert(index As Integer) As Column
            Dim c As New Column(mGrid)
            List.Insert(index, c)
            mGrid.ColsChanged()
            Return c
        End Function
        Public Sub Remove(index As Integer)
            List.RemoveAt(index)
            mGrid.ColsChanged()
        End Sub
        Public Sub Move(oldIndex As Integer, newIndex As Integer)
            Dim c As Column = List(oldIndex)
            List.RemoveAt(oldIndex)
            List.Insert(Math.Min(newIndex, List.Count), c)
            mGrid.ColsChanged()
        End Sub
    End Class

    ''' <summary>Where the outline tree is drawn (Column -1: no tree column) and how.</summary>
    Public Class GridTree
        Private ReadOnly mGrid As C1FlexGrid
        Private mColumn As Integer = -1
        Private mStyle As TreeStyleFlags = TreeStyleFlags.Complete
        Friend Sub New(grid As C1FlexGrid)
            mGrid = grid
        End Sub
        Public Property Column As Integer
            Get
                Return mColumn
            End Get
            Set(value As Integer)
                mColumn = value
                mGrid.Invalidate()
            End Set
        End Property
        Public Property Style As TreeStyleFlags
            Get
                Return mStyle
            End Get
            Set(value As TreeStyleFlags)
                mStyle = value
                mGrid.Invalidate()
            End Set
        End Property
        Public Property Indent As Integer = 12
    End Class

    ''' <summary>The images the grid draws for its own marks (row cursor, new row...).</summary>
    Public Class GridGlyphs
        Private ReadOnly mGlyphs As New Dictionary(Of GlyphEnum, Image)
        ''' <summary>
        ''' A glyph that was never assigned reads as Nothing in this stub, while the library
        ''' supplies its own built-in image for each glyph.
        ''' </summary>
        Default Public Property Item(glyph As GlyphEnum) As Image
            Get
                Dim img As Image = Nothing
                mGlyphs.TryGetValue(glyph, img)
                Return img
            End Get
            Set(value As Image)
                mGlyphs(glyph) = value
            End Set
        End Property
    End Class
#End Region

End Namespace
