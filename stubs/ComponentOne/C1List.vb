' Stand-in for ComponentOne C1.Win.C1List (C1Combo): cannot be had here.
' A multi-column drop-down built on the framework's ComboBox: it is bound to a DataTable/DataView
' (DataSource, DisplayMember, ValueMember, SelectedValue), draws the visible columns of each row side
' by side in its list (Splits(0).DisplayColumns: Visible, Width, AutoSize), gives the cell texts and
' the current row's values (Columns(name)), sorts the bound view and raises BeforeOpen/Open/Close.
' Only the members the code calls; look settings (captions, heights, colours, PropBag) are kept but
' not drawn.
Imports System.ComponentModel

Namespace C1.Win.C1List

    Public Enum ComboStyleEnum
        DropdownCombo = 0
        SimpleCombo = 1
        DropdownList = 2
    End Enum

    Public Enum DropdownPositionEnum
        [Default] = 0
        LeftDown = 1
        RightDown = 2
        LeftUp = 3
        RightUp = 4
        Aligned = 5
        LeftRight = 6
    End Enum

    Public Enum LineStyleEnum
        None = 0
        [Single] = 1
        Raised = 2
        Inset = 3
    End Enum

    Public Enum MatchColEnum
        DisplayMember = 0
        CurrentMousePos = 1
        CurrentSelectedCol = 2
        AllCols = 3
        AnyCol = 4
        All = 5
        AnyColumn = 6
        Auto = 7
        Current = 8
        Raw = 9
        Text = 10
    End Enum

    Public Enum MatchEntryEnum
        None = 0
        Standard = 1
        Extended = 2
    End Enum

    Public Enum SortDirEnum
        Ascending = 0
        Descending = 1
    End Enum

    Public Class GridLines
        Public Property Style As LineStyleEnum = LineStyleEnum.None
        Public Property Color As Color = SystemColors.ControlDark
    End Class

    Public Class VBar
        Public ReadOnly Property Width As Integer
            Get
                Return SystemInformation.VerticalScrollBarWidth
            End Get
        End Property
    End Class

    ''' <summary>A column of the bound data: caption, the current row's value and any row's text.</summary>
    Public Class C1DataColumn
        Private ReadOnly mOwner As C1Combo

        Public ReadOnly Property DataField As String
        Public Property Caption As String

        Friend Sub New(owner As C1Combo, field As String)
            mOwner = owner
            DataField = field
            Caption = field
        End Sub

        ''' <summary>The value of this column in the selected row (Nothing when no row is selected).</summary>
        Public ReadOnly Property Value As Object
            Get
                Return mOwner.CellValue(mOwner.SelectedIndex, DataField)
            End Get
        End Property

        Public Function CellText(row As Integer) As String
            Return mOwner.CellString(row, DataField)
        End Function
    End Class

    Public Class C1DataColumnCollection
        Inherits StandInCollection(Of C1DataColumn)

        Default Public Overloads ReadOnly Property Item(name As String) As C1DataColumn
            Get
                For Each c As C1DataColumn In List
                    If String.Equals(c.DataField, name, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Throw New ArgumentException("No column named " & name)
            End Get
        End Property
    End Class

    ''' <summary>How a column shows in the drop-down list.</summary>
    Public Class C1DisplayColumn
        Private ReadOnly mOwner As C1Combo
        Private ReadOnly mColumn As C1DataColumn
        Private mVisible As Boolean = True
        Private mWidth As Integer = 75

        Friend Sub New(owner As C1Combo, column As C1DataColumn)
            mOwner = owner
            mColumn = column
        End Sub

        Friend ReadOnly Property DataColumn As C1DataColumn
            Get
                Return mColumn
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return mColumn.Caption
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                mOwner.Invalidate()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return mWidth
            End Get
            Set(value As Integer)
                mWidth = Math.Max(0, value)
                mOwner.Invalidate()
            End Set
        End Property

        ''' <summary>Fits the width to the widest cell text (and the caption).</summary>
        Public Sub AutoSize()
            Dim w As Integer = If(String.IsNullOrEmpty(mColumn.Caption), 0, TextRenderer.MeasureText(mColumn.Caption, mOwner.Font).Width)
            For i As Integer = 0 To mOwner.ListCount - 1
                w = Math.Max(w, TextRenderer.MeasureText(mColumn.CellText(i), mOwner.Font).Width)
            Next
            Width = w + 6
        End Sub
    End Class

    Public Class C1DisplayColumnCollection
        Inherits StandInCollection(Of C1DisplayColumn)

        Default Public Overloads ReadOnly Property Item(name As String) As C1DisplayColumn
            Get
                For Each c As C1DisplayColumn In List
                    If String.Equals(c.DataColumn.DataField, name, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Throw New ArgumentException("No column named " & name)
            End Get
        End Property
    End Class

    Public Class Split
        Public ReadOnly Property DisplayColumns As New C1DisplayColumnCollection
    End Class

    Public Class SplitCollection
        Inherits StandInCollection(Of Split)

        Public Sub New()
            List.Add(New Split)
        End Sub
    End Class

    Public Class C1Combo
        Inherits ComboBox
        Implements ISupportInitialize

        Private ReadOnly mColumns As New C1DataColumnCollection
        Private ReadOnly mSplits As New SplitCollection
        Private mComboStyle As ComboStyleEnum = ComboStyleEnum.DropdownCombo
        Private mOpening As Boolean
        Private mBinding As Boolean

        Public Property AddItemSeparator As Char = ";"c
        ''' <summary>
        ''' Kept but never read, so text typed into the box is not completed from the list. In the
        ''' library, setting it fills in the rest of the first matching entry as the user types.
        ''' </summary>
        Public Property AutoCompletion As Boolean
        Public Property AutoDropDown As Boolean
        Public Property AutoSelect As Boolean
        Public Property BorderStyle As BorderStyle = BorderStyle.Fixed3D
        Public Property Caption As String = ""
        Public Property CaptionHeight As Integer
        Public Property CaptionVisible As Boolean
        Public Property CharacterCasing As CharacterCasing = CharacterCasing.Normal
        Public Property ColumnCaptionHeight As Integer
        Public Property ColumnFooterHeight As Integer
        Public Property ColumnHeaders As Boolean
        Public Property ColumnWidth As Integer
        Public Property ContentHeight As Integer
        Public Property DeadAreaBackColor As Color
        Public Property DropdownPosition As DropdownPositionEnum
        Public Property EditorBackColor As Color
        Public Property EditorFont As Font
        Public Property EditorForeColor As Color
        Public Property EditorHeight As Integer
        Public Property ExtendRightColumn As Boolean
        Public ReadOnly Property Images As IList = New List(Of Image)
        Public Property MatchCol As MatchColEnum
        Public Property MatchEntry As MatchEntryEnum = MatchEntryEnum.Standard
        Public Property MatchEntryTimeout As Long = 2000
        Public Property MouseCursor As Cursor
        Public Property PropBag As String
        Public Property [ReadOnly] As Boolean
        Public ReadOnly Property RowDivider As New GridLines
        Public Property RowSubDividerColor As Color
        Public Property SuperBack As Boolean
        Public ReadOnly Property VScrollBar As New VBar

        Public Event BeforeOpen(sender As Object, e As CancelEventArgs)
        Public Event Open(sender As Object, e As EventArgs)
        Public Event Close(sender As Object, e As EventArgs)

        Public Sub New()
            DrawMode = DrawMode.OwnerDrawFixed
        End Sub

        Public ReadOnly Property Columns As C1DataColumnCollection
            Get
                Return mColumns
            End Get
        End Property

        Public ReadOnly Property Splits As SplitCollection
            Get
                Return mSplits
            End Get
        End Property

        Public ReadOnly Property ListCount As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Public Property ComboStyle As ComboStyleEnum
            Get
                Return mComboStyle
            End Get
            Set(value As ComboStyleEnum)
                mComboStyle = value
                Select Case value
                    Case ComboStyleEnum.DropdownList : DropDownStyle = ComboBoxStyle.DropDownList
                    Case ComboStyleEnum.SimpleCombo : DropDownStyle = ComboBoxStyle.Simple
                    Case Else : DropDownStyle = ComboBoxStyle.DropDown
                End Select
            End Set
        End Property

        ''' <summary>In a drop-down list the whole shown text counts as selected.</summary>
        Public Shadows ReadOnly Property SelectedText As String
            Get
                If DropDownStyle = ComboBoxStyle.DropDownList Then Return Text
                Return MyBase.SelectedText
            End Get
        End Property

        ''' <summary>Rebuilds Columns and Splits(0).DisplayColumns from the bound data's columns.</summary>
        Protected Overrides Sub OnDataSourceChanged(e As EventArgs)
            RebuildColumns()
            MyBase.OnDataSourceChanged(e)
        End Sub

        ''' <summary>A newly bound list has no row chosen: the box stays empty until a value is set
        ''' or the user picks one.</summary>
        Public Shadows Property DataSource As Object
            Get
                Return MyBase.DataSource
            End Get
            Set(value As Object)
                mBinding = True
                Try
                    MyBase.DataSource = value
                Finally
                    mBinding = False
                End Try
                RebuildColumns()
                If value IsNot Nothing AndAlso SelectedIndex >= 0 Then SelectedIndex = -1
            End Set
        End Property

        ''' <summary>A value is found whatever number type the list holds it as (a code 0 read as
        ''' decimal matches the list's 0), as the framework's DataView search does on Windows; the
        ''' framework's own comparison under Mono is by type.</summary>
        Public Shadows Property SelectedValue As Object
            Get
                Return MyBase.SelectedValue
            End Get
            Set(value As Object)
                MyBase.SelectedValue = value
                If SelectedIndex >= 0 OrElse ValueMember.Length = 0 OrElse TypeOf value Is String OrElse Not IsNumeric(value) Then Return
                For i As Integer = 0 To Items.Count - 1
                    Dim v As Object = FilterItemOnProperty(Items(i), ValueMember)
                    If Not TypeOf v Is String AndAlso IsNumeric(v) AndAlso CDec(v) = CDec(value) Then SelectedIndex = i : Return
                Next
            End Set
        End Property

        ''' <summary>The framework's combo box selects the first row while it binds: that is no
        ''' selection of the user's, so it raises no events.</summary>
        Protected Overrides Sub OnSelectedValueChanged(e As EventArgs)
            If Not mBinding Then MyBase.OnSelectedValueChanged(e)
        End Sub
        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            If Not mBinding Then MyBase.OnSelectedIndexChanged(e)
        End Sub
        ''' <summary>Nor does it choose a row when the display or value column is set.</summary>
        Protected Overrides Sub OnDisplayMemberChanged(e As EventArgs)
            KeepSelection(Sub() MyBase.OnDisplayMemberChanged(e))
        End Sub
        Protected Overrides Sub OnValueMemberChanged(e As EventArgs)
            KeepSelection(Sub() MyBase.OnValueMemberChanged(e))
        End Sub
        Private Sub KeepSelection(raise As Action)
            Dim keep As Integer = SelectedIndex
            mBinding = True
            Try
                raise()
            Finally
                mBinding = False
            End Try
            If SelectedIndex <> keep Then SelectedIndex = keep
        End Sub

        Private Sub RebuildColumns()
            Dim names As New List(Of String)
            Dim props As PropertyDescriptorCollection = Nothing
            Dim typed As ITypedList = TryCast(BoundList(), ITypedList)
            If typed IsNot Nothing Then props = typed.GetItemProperties(Nothing)
            If props IsNot Nothing Then
                For Each p As PropertyDescriptor In props
                    names.Add(p.Name)
                Next
            End If
            Dim same As Boolean = names.Count = mColumns.List.Count AndAlso names.Select(Function(n, i) String.Equals(n, mColumns.List(i).DataField, StringComparison.OrdinalIgnoreCase)).All(Function(b) b)
            If Not same Then
                mColumns.List.Clear()
                mSplits(0).DisplayColumns.List.Clear()
                For Each n As String In names
                    Dim c As New C1DataColumn(Me, n)
                    mColumns.List.Add(c)
                    mSplits(0).DisplayColumns.List.Add(New C1DisplayColumn(Me, c))
                Next
            End If
        End Sub

        ''' <summary>The bound list: a DataView for a DataTable, or the list itself.</summary>
        Private Function BoundList() As IList
            Dim ds As Object = DataSource
            If TypeOf ds Is DataTable Then Return DirectCast(ds, DataTable).DefaultView
            If TypeOf ds Is DataSet Then
                Dim set1 As DataSet = DirectCast(ds, DataSet)
                If set1.Tables.Count > 0 Then Return set1.Tables(0).DefaultView
            End If
            Return TryCast(ds, IList)
        End Function

        Friend Function CellValue(row As Integer, field As String) As Object
            If row < 0 OrElse row >= Items.Count Then Return Nothing
            Dim item As Object = Items(row)
            Dim drv As DataRowView = TryCast(item, DataRowView)
            If drv IsNot Nothing Then Return drv(field)
            Dim p As PropertyDescriptor = TypeDescriptor.GetProperties(item).Find(field, True)
            Return If(p Is Nothing, Nothing, p.GetValue(item))
        End Function

        Friend Function CellString(row As Integer, field As String) As String
            Dim v As Object = CellValue(row, field)
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
            Return Convert.ToString(v)
        End Function

        Public Overloads Function GetItemText(row As Integer, col As Integer) As String
            Return CellString(row, mColumns.List(col).DataField)
        End Function

        Public Sub Sort(column As Integer, direction As SortDirEnum)
            Sort(mColumns.List(column).DataField, direction)
        End Sub

        ''' <summary>Sorts the bound view on one column; the selected value stays selected.</summary>
        Public Sub Sort(column As String, direction As SortDirEnum)
            Dim view As DataView = TryCast(BoundList(), DataView)
            If view Is Nothing Then Return
            Dim keep As Object = If(ValueMember.Length > 0 AndAlso SelectedIndex >= 0, SelectedValue, Nothing)
            view.Sort = "[" & column & "]" & If(direction = SortDirEnum.Descending, " DESC", " ASC")
            If keep IsNot Nothing Then SelectedValue = keep
        End Sub

        Public Sub OpenCombo()
            If Not [ReadOnly] Then DroppedDown = True
        End Sub

        Public Sub CloseCombo()
            DroppedDown = False
        End Sub

        Protected Overrides Sub OnDropDown(e As EventArgs)
            Dim be As New CancelEventArgs
            If Not [ReadOnly] Then RaiseEvent BeforeOpen(Me, be)
            If [ReadOnly] OrElse be.Cancel Then
                BeginInvokeClose()
                Return
            End If
            MyBase.OnDropDown(e)
            RaiseEvent Open(Me, EventArgs.Empty)
        End Sub

        Private Sub BeginInvokeClose()
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(Sub() DroppedDown = False)) Else DroppedDown = False
        End Sub

        Protected Overrides Sub OnDropDownClosed(e As EventArgs)
            MyBase.OnDropDownClosed(e)
            RaiseEvent Close(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If [ReadOnly] AndAlso e.KeyCode <> Keys.Tab Then
                e.SuppressKeyPress = True
                e.Handled = True
                Return
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            If CharacterCasing = CharacterCasing.Upper Then e.KeyChar = Char.ToUpper(e.KeyChar)
            If CharacterCasing = CharacterCasing.Lower Then e.KeyChar = Char.ToLower(e.KeyChar)
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            If [ReadOnly] Then Return
            MyBase.OnMouseWheel(e)
        End Sub

        ''' <summary>The list shows the visible columns side by side; the edit part shows the display text.</summary>
        Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
            e.DrawBackground()
            If e.Index >= 0 AndAlso e.Index < Items.Count Then
                Dim fore As Color = If((e.State And DrawItemState.Selected) <> 0, SystemColors.HighlightText, ForeColor)
                Dim cols As List(Of C1DisplayColumn) = mSplits(0).DisplayColumns.List.Where(Function(c) c.Visible).ToList()
                If (e.State And DrawItemState.ComboBoxEdit) <> 0 OrElse cols.Count = 0 Then
                    TextRenderer.DrawText(e.Graphics, GetItemText(Items(e.Index)), e.Font, e.Bounds, fore, TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine Or TextFormatFlags.NoPrefix)
                Else
                    Dim x As Integer = e.Bounds.Left
                    For Each c As C1DisplayColumn In cols
                        Dim r As New Rectangle(x, e.Bounds.Top, c.Width, e.Bounds.Height)
                        TextRenderer.DrawText(e.Graphics, c.DataColumn.CellText(e.Index), e.Font, r, fore, TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix)
                        x += c.Width
                    Next
                End If
            End If
            e.DrawFocusRectangle()
            MyBase.OnDrawItem(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
