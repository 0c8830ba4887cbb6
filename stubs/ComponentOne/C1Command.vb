' Stand-in for ComponentOne C1.Win.C1Command (C1DockingTab, C1DockingTabPage): cannot be had here.
' A tab control built on the framework's Control: the tabs are painted in a strip at the top and the
' pages are child panels of which only the selected one shows. Pages keep their index while hidden
' (TabVisible), selection can be refused in SelectedIndexChanging, and tabs can be closed. Only the
' members the code calls; the look settings (VisualStyle, TabStyle, ...) are kept but not drawn.
Imports System.ComponentModel

Namespace C1.Win.C1Command

    Public Enum VisualStyle
        Custom = 0
        System = 1
        Office2007Blue = 2
        Office2007Silver = 3
        Office2007Black = 4
        Office2010Blue = 5
        Office2010Silver = 6
        Office2010Black = 7
        Office2003 = 8
        Office2010 = 9
    End Enum

    Public Enum TabStyleEnum
        Classic = 0
        Office2003 = 1
        Office2007 = 2
    End Enum

    Public Enum TabSizeModeEnum
        Normal = 0
        FitToCaption = 1
        SameSize = 2
    End Enum

    Public Class SelectedIndexChangingEventArgs
        Inherits EventArgs
        Public Property Cancel As Boolean
        Public ReadOnly Property NewIndex As Integer
        Public Sub New(newIndex As Integer)
            Me.NewIndex = newIndex
        End Sub
    End Class

    Public Class TabPageEventArgs
        Inherits EventArgs
        Public ReadOnly Property TabPage As C1DockingTabPage
        Public Sub New(page As C1DockingTabPage)
            TabPage = page
        End Sub
    End Class

    Public Class TabPageCancelEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property TabPage As C1DockingTabPage
        Public Sub New(page As C1DockingTabPage)
            TabPage = page
        End Sub
    End Class

    ''' <summary>The pages of a C1DockingTab, in the order they were added (hidden ones included).</summary>
    Public Class C1DockingTabPageCollection
        Implements IEnumerable

        Private ReadOnly mOwner As C1DockingTab

        Friend Sub New(owner As C1DockingTab)
            mOwner = owner
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As C1DockingTabPage
            Get
                Return mOwner.PageList(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return mOwner.PageList.Count
            End Get
        End Property

        Public Sub Add(page As C1DockingTabPage)
            mOwner.Controls.Add(page)
        End Sub

        Public Sub Remove(page As C1DockingTabPage)
            mOwner.Controls.Remove(page)
        End Sub

        Public Function IndexOf(page As C1DockingTabPage) As Integer
            Return mOwner.PageList.IndexOf(page)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mOwner.PageList.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class C1DockingTabPage
        Inherits Panel

        Private mTabVisible As Boolean = True
        Private mImage As Image

        Public Property TabBackColor As Color = SystemColors.Control
        Public Property TabBackColorSelected As Color = SystemColors.Window
        Public Property TabForeColor As Color = SystemColors.ControlText
        Public Property TabForeColorSelected As Color = SystemColors.ControlText
        Public Property ToolTipText As String = ""

        Public Property Image As Image
            Get
                Return mImage
            End Get
            Set(value As Image)
                mImage = value
                Owner?.Invalidate()
            End Set
        End Property

        ''' <summary>Shows or hides the page's tab; the page keeps its index in TabPages.</summary>
        Public Property TabVisible As Boolean
            Get
                Return mTabVisible
            End Get
            Set(value As Boolean)
                If mTabVisible = value Then Return
                mTabVisible = value
                Owner?.PageTabVisibleChanged(Me)
            End Set
        End Property

        Friend ReadOnly Property Owner As C1DockingTab
            Get
                Return TryCast(Parent, C1DockingTab)
            End Get
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Owner?.Invalidate()
        End Sub
    End Class

    Public Class C1DockingTab
        Inherits Control
        Implements ISupportInitialize

        Friend ReadOnly PageList As New List(Of C1DockingTabPage)
        Private ReadOnly mTabPages As C1DockingTabPageCollection
        Private mSelectedIndex As Integer = -1
        Private mInitialising As Boolean
        Private mPendingIndex As Integer = -1
        Private mBorderStyle As BorderStyle = BorderStyle.None
        Private mItemSize As Size = Size.Empty
        Private mTabAreaBackColor As Color = SystemColors.Control
        Private ReadOnly mTabRects As New Dictionary(Of C1DockingTabPage, Rectangle)
        Private ReadOnly mToolTip As New ToolTip

        Public Event SelectedIndexChanging(sender As Object, e As SelectedIndexChangingEventArgs)
        Public Event SelectedIndexChanged(sender As Object, e As EventArgs)
        Public Event TabPageClosing(sender As Object, e As TabPageCancelEventArgs)
        Public Event TabPageClosed(sender As Object, e As TabPageEventArgs)

        Public Property CanCloseTabs As Boolean
        Public Property Indent As Integer
        ''' <summary>
        ''' ShowTabList is only stored here and no tab-list button is drawn, whereas ComponentOne's
        ''' C1DockingTab shows a button that drops down a list of its tabs when this is true.
        ''' </summary>
        Public Property ShowTabList As Boolean
        Public Property ShowToolTips As Boolean
        Public Property TabsCanFocus As Boolean = True
        Public Property TabSizeMode As TabSizeModeEnum
        Public Property TabsSpacing As Integer
        Public Property TabStyle As TabStyleEnum
        Public Property VisualStyle As VisualStyle
        Public Property VisualStyleBase As VisualStyle

        Public Sub New()
            mTabPages = New C1DockingTabPageCollection(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        End Sub

        Public ReadOnly Property TabPages As C1DockingTabPageCollection
            Get
                Return mTabPages
            End Get
        End Property

        Public Property BorderStyle As BorderStyle
            Get
                Return mBorderStyle
            End Get
            Set(value As BorderStyle)
                mBorderStyle = value
                PerformLayout()
                Invalidate()
            End Set
        End Property

        Public Property ItemSize As Size
            Get
                Return mItemSize
            End Get
            Set(value As Size)
                mItemSize = value
                PerformLayout()
                Invalidate()
            End Set
        End Property

        Public Property TabAreaBackColor As Color
            Get
                Return mTabAreaBackColor
            End Get
            Set(value As Color)
                mTabAreaBackColor = value
                Invalidate()
            End Set
        End Property

        Public ReadOnly Property SelectedTab As C1DockingTabPage
            Get
                If mSelectedIndex < 0 OrElse mSelectedIndex >= PageList.Count Then Return Nothing
                Return PageList(mSelectedIndex)
            End Get
        End Property

        ''' <summary>
        ''' Selecting another page raises SelectedIndexChanging first (which can cancel it) and
        ''' SelectedIndexChanged after. Values out of range are ignored.
        ''' </summary>
        Public Property SelectedIndex As Integer
            Get
                Return mSelectedIndex
            End Get
            Set(value As Integer)
                If mInitialising Then
                    mPendingIndex = value
                    Return
                End If
                If value < 0 OrElse value >= PageList.Count OrElse value = mSelectedIndex Then Return
                Dim e As New SelectedIndexChangingEventArgs(value)
                RaiseEvent SelectedIndexChanging(Me, e)
                If e.Cancel Then Return
                SetSelected(value)
            End Set
        End Property

        ''' <summary>
        ''' The pages not shown make their controls with the tab too, so that the controls' data
        ''' bindings start now and not when a page is first shown, by which time the form's Load
        ''' has set values that the bindings would overwrite with their rows' ones.
        ''' </summary>
        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            For Each page As C1DockingTabPage In PageList
                If Not page.Created Then page.Visible = True : page.Visible = False
            Next
        End Sub

        Private Sub SetSelected(index As Integer)
            mSelectedIndex = index
            ShowSelectedPage()
            RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub ShowSelectedPage()
            For i As Integer = 0 To PageList.Count - 1
                PageList(i).Visible = (i = mSelectedIndex)
            Next
            Invalidate()
        End Sub

        ''' <summary>Closes a page: TabPageClosing may cancel; otherwise the page is removed and TabPageClosed raised.</summary>
        Public Sub Close(page As C1DockingTabPage)
            If page Is Nothing OrElse Not PageList.Contains(page) Then Return
            Dim e As New TabPageCancelEventArgs(page)
            RaiseEvent TabPageClosing(Me, e)
            If e.Cancel Then Return
            Controls.Remove(page)
            RaiseEvent TabPageClosed(Me, New TabPageEventArgs(page))
        End Sub

        ''' <summary>
        ''' Here this only repaints, because all tabs are laid out in one row starting at Indent
        ''' that is never scrolled; ComponentOne's C1DockingTab scrolls its tab strip so that the
        ''' selected tab comes into view.
        ''' </summary>
        Public Sub ScrollToSelectedTab()
            Invalidate()
        End Sub

        Private ReadOnly Property TabStripHeight As Integer
            Get
                If mItemSize.Height > 0 Then Return mItemSize.Height + 4
                Return Font.Height + 10
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Dim b As Integer = If(mBorderStyle = BorderStyle.None, 0, 1)
                Dim h As Integer = TabStripHeight
                Return New Rectangle(b, h, Math.Max(0, Width - 2 * b), Math.Max(0, Height - h - b))
            End Get
        End Property

        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            Dim r As Rectangle = DisplayRectangle
            For Each p As C1DockingTabPage In PageList
                p.Bounds = r
            Next
            MyBase.OnLayout(levent)
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            Dim page As C1DockingTabPage = TryCast(e.Control, C1DockingTabPage)
            If page Is Nothing OrElse PageList.Contains(page) Then Return
            PageList.Add(page)
            page.Bounds = DisplayRectangle
            If mSelectedIndex < 0 AndAlso page.TabVisible Then
                If mInitialising Then
                    mSelectedIndex = PageList.Count - 1
                    ShowSelectedPage()
                Else
                    SetSelected(PageList.Count - 1)
                End If
            Else
                page.Visible = False
            End If
            Invalidate()
        End Sub

        Protected Overrides Sub OnControlRemoved(e As ControlEventArgs)
            MyBase.OnControlRemoved(e)
            Dim page As C1DockingTabPage = TryCast(e.Control, C1DockingTabPage)
            If page Is Nothing Then Return
            Dim index As Integer = PageList.IndexOf(page)
            If index < 0 Then Return
            PageList.RemoveAt(index)
            mTabRects.Remove(page)
            If index < mSelectedIndex Then
                mSelectedIndex -= 1
                Invalidate()
            ElseIf index = mSelectedIndex Then
                mSelectedIndex = -1
                Dim nextIndex As Integer = NearestVisible(Math.Min(index, PageList.Count - 1))
                If nextIndex >= 0 Then SetSelected(nextIndex) Else RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
            End If
            Invalidate()
        End Sub

        Private Function NearestVisible(start As Integer) As Integer
            For i As Integer = start To PageList.Count - 1
                If i >= 0 AndAlso PageList(i).TabVisible Then Return i
            Next
            For i As Integer = Math.Min(start, PageList.Count) - 1 To 0 Step -1
                If PageList(i).TabVisible Then Return i
            Next
            Return -1
        End Function

        Friend Sub PageTabVisibleChanged(page As C1DockingTabPage)
            Dim index As Integer = PageList.IndexOf(page)
            If Not page.TabVisible AndAlso index = mSelectedIndex Then
                Dim nextIndex As Integer = NearestVisible(index + 1)
                If nextIndex < 0 Then nextIndex = NearestVisible(index - 1)
                If nextIndex >= 0 Then SelectedIndex = nextIndex
            ElseIf page.TabVisible AndAlso mSelectedIndex < 0 Then
                SelectedIndex = index
            End If
            Invalidate()
        End Sub

        Private Sub ComputeTabRects(g As Graphics)
            mTabRects.Clear()
            Dim x As Integer = Indent + 2
            Dim h As Integer = TabStripHeight - 2
            For i As Integer = 0 To PageList.Count - 1
                Dim p As C1DockingTabPage = PageList(i)
                If Not p.TabVisible Then Continue For
                Dim w As Integer = TextRenderer.MeasureText(g, p.Text, Font).Width + 12
                If p.Image IsNot Nothing Then w += 18
                If CanCloseTabs AndAlso i = mSelectedIndex Then w += 16
                If mItemSize.Width > 0 AndAlso TabSizeMode = TabSizeModeEnum.SameSize Then w = Math.Max(w, mItemSize.Width)
                mTabRects(p) = New Rectangle(x, 2, w, h)
                x += w + Math.Max(0, TabsSpacing)
            Next
        End Sub

        Private Function CloseGlyph(r As Rectangle) As Rectangle
            Return New Rectangle(r.Right - 15, r.Top + (r.Height - 10) \ 2, 10, 10)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Using b As New SolidBrush(mTabAreaBackColor)
                g.FillRectangle(b, 0, 0, Width, TabStripHeight)
            End Using
            ComputeTabRects(g)
            For i As Integer = 0 To PageList.Count - 1
                Dim p As C1DockingTabPage = PageList(i)
                Dim r As Rectangle
                If Not mTabRects.TryGetValue(p, r) Then Continue For
                Dim selected As Boolean = (i = mSelectedIndex)
                Using b As New SolidBrush(If(selected, p.TabBackColorSelected, p.TabBackColor))
                    g.FillRectangle(b, r)
                End Using
                g.DrawRectangle(SystemPens.ControlDark, r)
                Dim textRect As Rectangle = r
                If p.Image IsNot Nothing Then
                    g.DrawImage(p.Image, r.Left + 3, r.Top + (r.Height - 16) \ 2, 16, 16)
                    textRect = New Rectangle(r.Left + 18, r.Top, r.Width - 18, r.Height)
                End If
                If CanCloseTabs AndAlso selected Then
                    textRect.Width -= 16
                    Dim c As Rectangle = CloseGlyph(r)
                    g.DrawLine(SystemPens.ControlText, c.Left, c.Top, c.Right, c.Bottom)
                    g.DrawLine(SystemPens.ControlText, c.Left, c.Bottom, c.Right, c.Top)
                End If
                TextRenderer.DrawText(g, p.Text, Font, textRect, If(selected, p.TabForeColorSelected, p.TabForeColor),
                                      TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis)
            Next
            If mBorderStyle <> BorderStyle.None Then
                g.DrawRectangle(SystemPens.ControlDark, 0, TabStripHeight - 1, Width - 1, Height - TabStripHeight)
            End If
            MyBase.OnPaint(e)
        End Sub

        Private Function PageAt(pt As Point) As C1DockingTabPage
            For Each kv In mTabRects
                If kv.Value.Contains(pt) Then Return kv.Key
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button <> MouseButtons.Left Then Return
            Dim page As C1DockingTabPage = PageAt(e.Location)
            If page Is Nothing Then Return
            Dim index As Integer = PageList.IndexOf(page)
            If CanCloseTabs AndAlso index = mSelectedIndex AndAlso CloseGlyph(mTabRects(page)).Contains(e.Location) Then
                Close(page)
            Else
                SelectedIndex = index
                If TabsCanFocus Then Focus()
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If Not ShowToolTips Then Return
            Dim page As C1DockingTabPage = PageAt(e.Location)
            Dim tip As String = If(page Is Nothing, "", page.ToolTipText)
            If mToolTip.GetToolTip(Me) <> tip Then mToolTip.SetToolTip(Me, tip)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mInitialising = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mInitialising = False
            If mPendingIndex >= 0 AndAlso mPendingIndex < PageList.Count Then
                mSelectedIndex = mPendingIndex
                ShowSelectedPage()
            End If
            mPendingIndex = -1
        End Sub
    End Class

End Namespace
