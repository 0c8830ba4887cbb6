' Stand-in for ComponentOne C1.Win.C1Preview (C1PrintPreviewControl and its parts): cannot be had here.
' A preview built on the framework's controls: it paints the pages a C1Report stand-in rendered
' (a printer is not needed) once the report has been rendered, with tool strips whose buttons
' print, save as PDF, page and zoom. The outline, thumbnail and text-search parts are plain framework
' controls kept for the settings the forms make. Only the members the code calls.
Imports System.ComponentModel

Namespace C1.Win.C1Preview

    <Flags>
    Public Enum C1PreviewActionFlags
        None = 0
        FileOpen = &H1
        FileSave = &H2
        PageSetup = &H4
        Print = &H8
        Reflow = &H10
        NavigationGoToFirstPage = &H20
        NavigationGoToPrevPage = &H40
        NavigationGoToNextPage = &H80
        NavigationGoToLastPage = &H100
        ZoomIn = &H200
        ZoomOut = &H400
        ZoomCustom = &H800
        ZoomMinimum = &H1000
        ZoomMaximum = &H2000
        All = &H7FFFFFFF
    End Enum

    Public Enum ShowRulersFlags
        None = 0
        Horizontal = 1
        Vertical = 2
        Both = 3
    End Enum

    Public Enum ZoomModeEnum
        [Default] = 0
        ActualSize = 1
        PageWidth = 2
        WholePage = 3
        Custom = 4
    End Enum

    ''' <summary>Paints a report's rendered pages one under another (or side by side), zoomed.</summary>
    Friend Class PageView
        Inherits ScrollableControl

        Private Const Gap As Integer = 12
        Private mZoom As Double = 1.0
        Private mAutoZoom As Boolean = True
        Private mColumns As Integer = 1
        Private mStartPage As Integer
        Friend Report As Global.C1.C1Report.C1Report

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            AutoScroll = True
            BackColor = SystemColors.AppWorkspace
        End Sub

        Private ReadOnly Property Pages As List(Of Global.C1.C1Report.RenderedPage)
            Get
                If Report Is Nothing OrElse Not Report.Rendered Then Return New List(Of Global.C1.C1Report.RenderedPage)
                Return Report.Pages
            End Get
        End Property

        ''' <summary>1 shows a page at its size in hundredths of an inch per pixel.</summary>
        Public Property Zoom As Double
            Get
                Return mZoom
            End Get
            Set(value As Double)
                mZoom = value
                mAutoZoom = False
                InvalidatePreview()
            End Set
        End Property

        ''' <summary>Fits a whole page into the window.</summary>
        Public Property AutoZoom As Boolean
            Get
                Return mAutoZoom
            End Get
            Set(value As Boolean)
                mAutoZoom = value
                InvalidatePreview()
            End Set
        End Property

        Public Property Columns As Integer
            Get
                Return mColumns
            End Get
            Set(value As Integer)
                mColumns = Math.Max(1, value)
                InvalidatePreview()
            End Set
        End Property

        Public Property StartPage As Integer
            Get
                Return mStartPage
            End Get
            Set(value As Integer)
                mStartPage = Math.Max(0, value)
                Dim r As Rectangle = PageRect(mStartPage)
                AutoScrollPosition = New Point(0, r.Top - Gap)
                Invalidate()
            End Set
        End Property

        Private Function PageSize(p As Global.C1.C1Report.RenderedPage) As Size
            Return New Size(CInt(p.WidthTwips / 14.4 * EffectiveZoom()), CInt(p.HeightTwips / 14.4 * EffectiveZoom()))
        End Function

        Private Function EffectiveZoom() As Double
            If Not mAutoZoom OrElse Pages.Count = 0 Then Return mZoom
            Dim p As Global.C1.C1Report.RenderedPage = Pages(0)
            Dim zx As Double = (ClientSize.Width - 2 * Gap) / mColumns / (p.WidthTwips / 14.4)
            Dim zy As Double = (ClientSize.Height - 2 * Gap) / (p.HeightTwips / 14.4)
            Return Math.Max(0.05, Math.Min(zx, zy))
        End Function

        Private Function PageRect(index As Integer) As Rectangle
            If index >= Pages.Count Then Return Rectangle.Empty
            Dim sz As Size = PageSize(Pages(index))
            Dim col As Integer = index Mod mColumns
            Dim row As Integer = index \ mColumns
            Return New Rectangle(Gap + col * (sz.Width + Gap), Gap + row * (sz.Height + Gap), sz.Width, sz.Height)
        End Function

        Public Sub InvalidatePreview()
            If Pages.Count > 0 Then
                Dim last As Rectangle = PageRect(Pages.Count - 1)
                AutoScrollMinSize = New Size(mColumns * (last.Width + Gap) + Gap, last.Bottom + Gap)
            Else
                AutoScrollMinSize = Size.Empty
            End If
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim z As Double = EffectiveZoom()
            For i As Integer = 0 To Pages.Count - 1
                Dim r As Rectangle = PageRect(i)
                r.Offset(AutoScrollPosition)
                If Not r.IntersectsWith(e.ClipRectangle) Then Continue For
                e.Graphics.FillRectangle(Brushes.White, r)
                e.Graphics.DrawRectangle(Pens.Black, r)
                Dim state As Drawing2D.GraphicsState = e.Graphics.Save()
                e.Graphics.SetClip(r)
                e.Graphics.TranslateTransform(r.X, r.Y)
                e.Graphics.ScaleTransform(CSng(z), CSng(z))
                Global.C1.C1Report.GdiPainter.Paint(e.Graphics, Pages(i))
                e.Graphics.Restore(state)
            Next
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            InvalidatePreview()
        End Sub
    End Class

    ''' <summary>The page view: paints the report's rendered pages.</summary>
    Public Class C1PreviewPane
        Inherits Control
        Implements ISupportInitialize

        Friend ReadOnly View As New PageView With {.Dock = DockStyle.Fill}
        Private mDocument As Global.C1.C1Report.C1Report
        Private mZoomMode As ZoomModeEnum = ZoomModeEnum.Default

        Public Property IntegrateExternalTools As Boolean
        ''' <summary>
        ''' Both settings are stored but have no effect, so no rulers are drawn around the pages.
        ''' The library's pane shows horizontal and vertical rulers as these flags ask.
        ''' </summary>
        Public Property ShowRulers As ShowRulersFlags

        Public Sub New()
            Controls.Add(View)
        End Sub

        ''' <summary>The report shown; its pages appear when it has been rendered.</summary>
        Public Property Document As Global.C1.C1Report.C1Report
            Get
                Return mDocument
            End Get
            Set(value As Global.C1.C1Report.C1Report)
                If mDocument IsNot Nothing Then RemoveHandler mDocument.PagesChanged, AddressOf Document_PagesChanged
                mDocument = value
                View.Report = value
                View.InvalidatePreview()
                If mDocument IsNot Nothing Then
                    AddHandler mDocument.PagesChanged, AddressOf Document_PagesChanged
                    If mDocument.Rendered Then ShowPages()
                End If
            End Set
        End Property

        Private Sub Document_PagesChanged(sender As Object, e As EventArgs)
            If InvokeRequired Then BeginInvoke(New MethodInvoker(AddressOf ShowPages)) Else ShowPages()
        End Sub

        Private Sub ShowPages()
            View.InvalidatePreview()
            ApplyZoom()
            View.StartPage = 0
        End Sub

        Public Property ZoomMode As ZoomModeEnum
            Get
                Return mZoomMode
            End Get
            Set(value As ZoomModeEnum)
                mZoomMode = value
                ApplyZoom()
            End Set
        End Property

        Friend ReadOnly Property PageCount As Integer
            Get
                Return If(mDocument Is Nothing OrElse Not mDocument.Rendered, 0, mDocument.Pages.Count)
            End Get
        End Property

        Friend Sub ApplyZoom()
            Select Case mZoomMode
                Case ZoomModeEnum.ActualSize
                    View.AutoZoom = False
                    View.Zoom = 1.0
                Case ZoomModeEnum.PageWidth
                    If mDocument IsNot Nothing AndAlso mDocument.Rendered AndAlso mDocument.Pages.Count > 0 AndAlso Width > 40 Then
                        View.AutoZoom = False
                        View.Zoom = Math.Max(0.1, (Width - 40) / (mDocument.Pages(0).WidthTwips / 14.4))
                    End If
                Case ZoomModeEnum.Default, ZoomModeEnum.WholePage
                    View.AutoZoom = True
            End Select
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            ApplyZoom()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1PreviewOutlineView
        Inherits TreeView
    End Class

    Public Class C1PreviewThumbnailView
        Inherits ListView
        Public Property UseImageAsThumbnail As Boolean
    End Class

    Public Class C1PreviewTextSearchPanel
        Inherits UserControl
    End Class

    Public Class C1PrintPreviewControl
        Inherits UserControl
        Implements ISupportInitialize

        ''' <summary>One tool strip of the preview and its buttons (those of its kind are on the strip).</summary>
        Public Class PreviewToolBar
            Public ReadOnly Property ToolStrip As New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden, .Dock = DockStyle.None}
            Public ReadOnly Property Open As New ToolStripButton("Open") With {.DisplayStyle = ToolStripItemDisplayStyle.Text}
            Public ReadOnly Property Save As New ToolStripButton("Save") With {.DisplayStyle = ToolStripItemDisplayStyle.Text}
            Public ReadOnly Property Print As New ToolStripButton("Print") With {.DisplayStyle = ToolStripItemDisplayStyle.Text}
            Public ReadOnly Property PageSetup As New ToolStripButton("Page Setup") With {.DisplayStyle = ToolStripItemDisplayStyle.Text}
            Public ReadOnly Property Reflow As New ToolStripButton("Reflow") With {.DisplayStyle = ToolStripItemDisplayStyle.Text}
            Public ReadOnly Property GoFirst As New ToolStripButton("|<") With {.DisplayStyle = ToolStripItemDisplayStyle.Text}
            Public ReadOnly Property GoPrev As New ToolStripButton("<") With {.DisplayStyle = ToolStripItemDisplayStyle.Text}
            Public ReadOnly Property LblPage As New ToolStripLabel("")
            Public ReadOnly Property LblOfPages As New ToolStripLabel("")
            Public ReadOnly Property GoNext As New ToolStripButton(">") With {.DisplayStyle = ToolStripItemDisplayStyle.Text}
            Public ReadOnly Property GoLast As New ToolStripButton(">|") With {.DisplayStyle = ToolStripItemDisplayStyle.Text}
            Public ReadOnly Property HistoryPrev As New ToolStripButton("Back") With {.DisplayStyle = ToolStripItemDisplayStyle.Text}
            Public ReadOnly Property HistoryNext As New ToolStripButton("Forward") With {.DisplayStyle = ToolStripItemDisplayStyle.Text}
            Public ReadOnly Property [Single] As New ToolStripButton("1") With {.DisplayStyle = ToolStripItemDisplayStyle.Text}
            Public ReadOnly Property Continuous As New ToolStripButton("Continuous") With {.DisplayStyle = ToolStripItemDisplayStyle.Text}
            Public ReadOnly Property Facing As New ToolStripButton("2") With {.DisplayStyle = ToolStripItemDisplayStyle.Text}
            Public ReadOnly Property FacingContinuous As New ToolStripButton("2+") With {.DisplayStyle = ToolStripItemDisplayStyle.Text}
            Public ReadOnly Property Hand As New ToolStripButton("Hand") With {.DisplayStyle = ToolStripItemDisplayStyle.Text}
            Public ReadOnly Property SelectText As New ToolStripButton("Select") With {.DisplayStyle = ToolStripItemDisplayStyle.Text}
            Public ReadOnly Property Find As New ToolStripButton("Find") With {.DisplayStyle = ToolStripItemDisplayStyle.Text}
            Public ReadOnly Property ZoomOut As New ToolStripButton("-") With {.DisplayStyle = ToolStripItemDisplayStyle.Text}
            Public ReadOnly Property ZoomIn As New ToolStripButton("+") With {.DisplayStyle = ToolStripItemDisplayStyle.Text}
            Public ReadOnly Property ZoomTool As New ToolStripSplitButton("Zoom") With {.DisplayStyle = ToolStripItemDisplayStyle.Text}
            Public ReadOnly Property ZoomInTool As New ToolStripMenuItem("Zoom In")
            Public ReadOnly Property ZoomOutTool As New ToolStripMenuItem("Zoom Out")

            ''' <summary>
            ''' These tool tip texts are only stored and are never put on the buttons, so no tool
            ''' tip shows. The library shows them as the buttons' tool tips.
            ''' </summary>
            Public Property ToolTipFind As String
            Public Property ToolTipGoToFirstPage As String
            Public Property ToolTipGoToLastPage As String
            Public Property ToolTipGoToNextPage As String
            Public Property ToolTipGoToPrevPage As String
            Public Property ToolTipHistoryNext As String
            Public Property ToolTipHistoryPrev As String
            Public Property ToolTipPageNo As Object
            Public Property ToolTipToolHand As String
            Public Property ToolTipToolTextSelect As String
            Public Property ToolTipToolZoomIn As Object
            Public Property ToolTipToolZoomOut As Object
            Public Property ToolTipViewContinuous As String
            Public Property ToolTipViewFacing As String
            Public Property ToolTipViewFacingContinuous As String
            Public Property ToolTipViewSinglePage As String
            Public Property ToolTipZoomFactor As Object
            Public Property ToolTipZoomIn As String
            Public Property ToolTipZoomOut As String
            Public Property ToolTipZoomTool As String

            Friend Sub New(ParamArray items As ToolStripItem())
                ToolStrip.Items.AddRange(items)
            End Sub
        End Class

        Public Class PreviewToolBars
            Public ReadOnly Property File As PreviewToolBar
            Public ReadOnly Property Navigation As PreviewToolBar
            Public ReadOnly Property Page As PreviewToolBar
            Public ReadOnly Property Text As PreviewToolBar
            Public ReadOnly Property Zoom As PreviewToolBar

            Friend Sub New()
                File = New PreviewToolBar
                File.ToolStrip.Items.AddRange(New ToolStripItem() {File.Open, File.Save, File.Print, File.PageSetup, File.Reflow})
                Navigation = New PreviewToolBar
                Navigation.ToolStrip.Items.AddRange(New ToolStripItem() {Navigation.GoFirst, Navigation.GoPrev, Navigation.LblPage, Navigation.LblOfPages, Navigation.GoNext, Navigation.GoLast, Navigation.HistoryPrev, Navigation.HistoryNext})
                Page = New PreviewToolBar
                Page.ToolStrip.Items.AddRange(New ToolStripItem() {Page.[Single], Page.Continuous, Page.Facing, Page.FacingContinuous})
                Text = New PreviewToolBar
                Text.ToolStrip.Items.AddRange(New ToolStripItem() {Text.Hand, Text.SelectText, Text.Find})
                Zoom = New PreviewToolBar
                Zoom.ToolStrip.Items.AddRange(New ToolStripItem() {Zoom.ZoomOut, Zoom.ZoomIn, Zoom.ZoomTool})
            End Sub

            Friend Iterator Function All() As IEnumerable(Of PreviewToolBar)
                Yield File
                Yield Navigation
                Yield Page
                Yield Text
                Yield Zoom
            End Function
        End Class

        Public ReadOnly Property ToolBars As New PreviewToolBars
        Public ReadOnly Property PreviewPane As New C1PreviewPane With {.Dock = DockStyle.Fill}
        Public ReadOnly Property PreviewOutlineView As New C1PreviewOutlineView
        Public ReadOnly Property PreviewThumbnailView As New C1PreviewThumbnailView
        Public ReadOnly Property PreviewTextSearchPanel As New C1PreviewTextSearchPanel With {.Dock = DockStyle.Right, .Visible = False}
        Public ReadOnly Property TopToolStripPanel As New ToolStripPanel With {.Dock = DockStyle.Top}
        ''' <summary>
        ''' Never read here, so every button stays enabled and works whatever flags are set. In the
        ''' library, clearing a flag makes the matching preview action unavailable.
        ''' </summary>
        Public Property AvailablePreviewActions As C1PreviewActionFlags = C1PreviewActionFlags.All

        Private ReadOnly mNavigation As New TabControl With {.Dock = DockStyle.Left, .Width = 170, .Visible = False}
        Private ReadOnly mStatus As New StatusStrip With {.Dock = DockStyle.Bottom}
        Private ReadOnly mStrips As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True, .WrapContents = True}

        Public Sub New()
            Dim outline As New TabPage("Outline")
            outline.Controls.Add(PreviewOutlineView)
            Dim thumbs As New TabPage("Pages")
            thumbs.Controls.Add(PreviewThumbnailView)
            mNavigation.TabPages.AddRange({thumbs, outline})
            Controls.Add(PreviewPane)
            Controls.Add(PreviewTextSearchPanel)
            Controls.Add(mNavigation)
            Controls.Add(mStatus)
            ' the strips sit in one wrapping row; the tool strip panel only lends them its colour
            Controls.Add(mStrips)
            For Each bar As PreviewToolBar In ToolBars.All()
                mStrips.Controls.Add(bar.ToolStrip)
            Next
            AddHandler TopToolStripPanel.BackColorChanged, Sub() mStrips.BackColor = TopToolStripPanel.BackColor
            With ToolBars
                ' Only the print, save, page setup, paging, single/facing and zoom buttons get
                ' handlers. Open, Reflow, Continuous, FacingContinuous, the history buttons, Hand,
                ' Select and Find do nothing when clicked, whereas the library's preview opens
                ' files, changes the page layout and mouse tool, and shows the search panel with
                ' them.
                AddHandler .File.Print.Click, AddressOf Print_Click
                AddHandler .File.Save.Click, AddressOf Save_Click
                AddHandler .File.PageSetup.Click, AddressOf PageSetup_Click
                AddHandler .Navigation.GoFirst.Click, Sub() GoToPage(0)
                AddHandler .Navigation.GoPrev.Click, Sub() GoToPage(PreviewPane.View.StartPage - 1)
                AddHandler .Navigation.GoNext.Click, Sub() GoToPage(PreviewPane.View.StartPage + 1)
                AddHandler .Navigation.GoLast.Click, Sub() GoToPage(PreviewPane.PageCount - 1)
                AddHandler .Page.[Single].Click, Sub() SetColumns(1)
                AddHandler .Page.Facing.Click, Sub() SetColumns(2)
                AddHandler .Zoom.ZoomIn.Click, Sub() SetZoom(1.25)
                AddHandler .Zoom.ZoomInTool.Click, Sub() SetZoom(1.25)
                AddHandler .Zoom.ZoomOut.Click, Sub() SetZoom(0.8)
                AddHandler .Zoom.ZoomOutTool.Click, Sub() SetZoom(0.8)
            End With
        End Sub

        ''' <summary>The report to show (a C1Report).</summary>
        Public Property Document As Object
            Get
                Return PreviewPane.Document
            End Get
            Set(value As Object)
                PreviewPane.Document = TryCast(value, Global.C1.C1Report.C1Report)
            End Set
        End Property

        Public Property NavigationPanelVisible As Boolean
            Get
                Return mNavigation.Visible
            End Get
            Set(value As Boolean)
                mNavigation.Visible = value
            End Set
        End Property

        Public Property StatusBarVisible As Boolean
            Get
                Return mStatus.Visible
            End Get
            Set(value As Boolean)
                mStatus.Visible = value
            End Set
        End Property

        Private Sub GoToPage(index As Integer)
            Dim count As Integer = PreviewPane.PageCount
            If count = 0 Then Return
            PreviewPane.View.StartPage = Math.Max(0, Math.Min(count - 1, index))
            ToolBars.Navigation.LblPage.Text = CStr(PreviewPane.View.StartPage + 1)
            ToolBars.Navigation.LblOfPages.Text = "/ " & count
        End Sub

        Private Sub SetColumns(n As Integer)
            PreviewPane.View.Columns = n
        End Sub

        Private Sub SetZoom(factor As Double)
            PreviewPane.View.AutoZoom = False
            PreviewPane.View.Zoom = Math.Max(0.1, Math.Min(8.0, PreviewPane.View.Zoom * factor))
        End Sub

        Private Sub Print_Click(sender As Object, e As EventArgs)
            Dim report As Global.C1.C1Report.C1Report = PreviewPane.Document
            If report Is Nothing Then Return
            Using dlg As New PrintDialog With {.Document = report.Document, .UseEXDialog = True}
                If dlg.ShowDialog(Me) = DialogResult.OK Then report.C1Document.Print(dlg.PrinterSettings, False)
            End Using
        End Sub

        Private Sub Save_Click(sender As Object, e As EventArgs)
            Dim report As Global.C1.C1Report.C1Report = PreviewPane.Document
            If report Is Nothing Then Return
            Using dlg As New SaveFileDialog With {.Filter = "PDF (*.pdf)|*.pdf", .DefaultExt = "pdf", .AddExtension = True}
                If dlg.ShowDialog(Me) = DialogResult.OK Then
                    Dim export As New Global.C1.C1Preview.Export.PdfExporter With {.Document = report}
                    export.Export(dlg.FileName)
                End If
            End Using
        End Sub

        Private Sub PageSetup_Click(sender As Object, e As EventArgs)
            Dim report As Global.C1.C1Report.C1Report = PreviewPane.Document
            If report Is Nothing Then Return
            Using dlg As New PageSetupDialog With {.Document = report.Document}
                dlg.ShowDialog(Me)
            End Using
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
