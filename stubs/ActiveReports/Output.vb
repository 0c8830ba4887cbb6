' Stand-in for ActiveReports' document, PDF export, printing and Windows Forms viewer (a plain
' stand-in, not the maker's renderer): the pages a report run laid out are written to PDF through
' PDFsharp, drawn with System.Drawing on the printer and shown page by page in the viewer.
Imports GrapeCity.ActiveReports.Document
Imports PdfSharp.Drawing

Namespace Global.GrapeCity.ActiveReports.Document

    ''' <summary>Something drawn on a page; positions in inches from the page's top left.</summary>
    Friend MustInherit Class PageItem
        Friend MustOverride Function Offset(dx As Single, dy As Single) As PageItem
    End Class

    Friend Class PageText
        Inherits PageItem
        Friend Lines As String(), Style As TextStyle, X As Single, Y As Single, W As Single, H As Single
        Friend Overrides Function Offset(dx As Single, dy As Single) As PageItem
            Return New PageText With {.Lines = Lines, .Style = Style, .X = X + dx, .Y = Y + dy, .W = W, .H = H}
        End Function
    End Class

    Friend Class PageLine
        Inherits PageItem
        Friend X1 As Single, Y1 As Single, X2 As Single, Y2 As Single, Color As Color, Weight As Single
        Friend Overrides Function Offset(dx As Single, dy As Single) As PageItem
            Return New PageLine With {.X1 = X1 + dx, .Y1 = Y1 + dy, .X2 = X2 + dx, .Y2 = Y2 + dy, .Color = Color, .Weight = Weight}
        End Function
    End Class

    Friend Class PageImage
        Inherits PageItem
        Friend Image As Image, X As Single, Y As Single, W As Single, H As Single, Zoom As Boolean
        Friend Overrides Function Offset(dx As Single, dy As Single) As PageItem
            Return New PageImage With {.Image = Image, .X = X + dx, .Y = Y + dy, .W = W, .H = H, .Zoom = Zoom}
        End Function
        ''' <summary>The drawn rectangle: the whole box, or for Zoom the largest that keeps the image's proportions.</summary>
        Friend Function Bounds() As RectangleF
            If Not Zoom OrElse Image.Width = 0 OrElse Image.Height = 0 Then Return New RectangleF(X, Y, W, H)
            Dim f As Single = Math.Min(W / Image.Width, H / Image.Height)
            Return New RectangleF(X + (W - Image.Width * f) / 2, Y + (H - Image.Height * f) / 2, Image.Width * f, Image.Height * f)
        End Function
    End Class

    Friend Class Page
        Friend Width As Single, Height As Single
        Friend ReadOnly Items As New List(Of PageItem)

        ''' <summary>Draws the page with System.Drawing, unitsPerInch units to the inch.</summary>
        Friend Sub Draw(g As Graphics, unitsPerInch As Single)
            For Each item As PageItem In Items
                Select Case True
                    Case TypeOf item Is PageLine
                        Dim l As PageLine = DirectCast(item, PageLine)
                        Using pen As New Pen(l.Color, Math.Max(1, l.Weight / 72 * unitsPerInch))
                            g.DrawLine(pen, l.X1 * unitsPerInch, l.Y1 * unitsPerInch, l.X2 * unitsPerInch, l.Y2 * unitsPerInch)
                        End Using
                    Case TypeOf item Is PageImage
                        Dim r As RectangleF = DirectCast(item, PageImage).Bounds
                        g.DrawImage(DirectCast(item, PageImage).Image, r.X * unitsPerInch, r.Y * unitsPerInch, r.Width * unitsPerInch, r.Height * unitsPerInch)
                    Case TypeOf item Is PageText
                        Dim t As PageText = DirectCast(item, PageText)
                        Dim fs As FontStyle = If(t.Style.Bold, FontStyle.Bold, FontStyle.Regular) Or If(t.Style.Italic, FontStyle.Italic, FontStyle.Regular)
                        Using f As New Font(t.Style.Family, t.Style.Size / 72 * unitsPerInch, fs, GraphicsUnit.Pixel), b As New SolidBrush(t.Style.Color)
                            Dim sf As New StringFormat With {.Alignment = If(t.Style.Align = "right", StringAlignment.Far, If(t.Style.Align = "center", StringAlignment.Center, StringAlignment.Near))}
                            For i As Integer = 0 To t.Lines.Length - 1
                                g.DrawString(t.Lines(i), f, b, New RectangleF(t.X * unitsPerInch, (t.Y + i * t.Style.LineHeight) * unitsPerInch, t.W * unitsPerInch, t.Style.LineHeight * unitsPerInch), sf)
                            Next
                        End Using
                End Select
            Next
        End Sub

        ''' <summary>Draws the page on a PDF page (points).</summary>
        Friend Sub Draw(g As XGraphics)
            For Each item As PageItem In Items
                Select Case True
                    Case TypeOf item Is PageLine
                        Dim l As PageLine = DirectCast(item, PageLine)
                        g.DrawLine(New XPen(XColor.FromArgb(l.Color.ToArgb), l.Weight / 2), l.X1 * 72, l.Y1 * 72, l.X2 * 72, l.Y2 * 72)
                    Case TypeOf item Is PageImage
                        Dim r As RectangleF = DirectCast(item, PageImage).Bounds
                        Using ms As New IO.MemoryStream
                            DirectCast(item, PageImage).Image.Save(ms, Imaging.ImageFormat.Png)
                            ms.Position = 0
                            g.DrawImage(XImage.FromStream(ms), r.X * 72, r.Y * 72, r.Width * 72, r.Height * 72)
                        End Using
                    Case TypeOf item Is PageText
                        Dim t As PageText = DirectCast(item, PageText)
                        Dim fmt As XStringFormat = If(t.Style.Align = "right", XStringFormats.TopRight, If(t.Style.Align = "center", XStringFormats.TopCenter, XStringFormats.TopLeft))
                        Dim brush As New XSolidBrush(XColor.FromArgb(t.Style.Color.ToArgb))
                        For i As Integer = 0 To t.Lines.Length - 1
                            g.DrawString(t.Lines(i), t.Style.XFont, brush, New XRect(t.X * 72, (t.Y + i * t.Style.LineHeight) * 72, t.W * 72, t.Style.LineHeight * 72), fmt)
                        Next
                End Select
            Next
        End Sub
    End Class

    ''' <summary>The document's printer: a PrintDocument whose printer is chosen by name.</summary>
    Public Class Printer
        Inherits Drawing.Printing.PrintDocument
        Public Property PrinterName As String
            Get
                Return PrinterSettings.PrinterName
            End Get
            Set(value As String)
                PrinterSettings.PrinterName = value
            End Set
        End Property
    End Class

    ''' <summary>The pages of a report run; Printer prints them.</summary>
    Public Class SectionDocument
        Inherits ComponentModel.Component

        Friend ReadOnly Pages As New List(Of Page)
        Private mPrinter As Printer
        Private mNextPage As Integer

        Public ReadOnly Property Printer As Printer
            Get
                If mPrinter Is Nothing Then
                    mPrinter = New Printer
                    AddHandler mPrinter.BeginPrint, Sub() mNextPage = 0
                    AddHandler mPrinter.PrintPage, AddressOf PrintPage
                End If
                Return mPrinter
            End Get
        End Property

        Friend Sub PrintPage(sender As Object, e As Drawing.Printing.PrintPageEventArgs)
            If mNextPage < Pages.Count Then
                ' In points: Mono's printer graphics place and size text in 1/100 inch 100/72 too large
                ' and drop what then overflows its box. The page's coordinates are from the paper's
                ' edge, not from the printer's margins (1/100 inch).
                e.Graphics.PageUnit = GraphicsUnit.Point
                e.Graphics.TranslateTransform(-e.PageSettings.HardMarginX * 0.72F, -e.PageSettings.HardMarginY * 0.72F)
                Pages(mNextPage).Draw(e.Graphics, 72)
            End If
            mNextPage += 1
            e.HasMorePages = mNextPage < Pages.Count
        End Sub
    End Class

End Namespace

Namespace Global.GrapeCity.ActiveReports

    Public Module PrintExtension
        ''' <summary>Prints the document on its Printer, asking for the printer first when showPrintDialog.</summary>
        <Runtime.CompilerServices.Extension>
        Public Function Print(document As SectionDocument, showPrintDialog As Boolean, showPrintProgressDialog As Boolean) As Boolean
            If showPrintDialog Then
                Using dlg As New PrintDialog With {.Document = document.Printer}
                    If dlg.ShowDialog <> DialogResult.OK Then Return False
                End Using
            End If
            If Not showPrintProgressDialog Then document.Printer.PrintController = New Drawing.Printing.StandardPrintController
            document.Printer.Print()
            Return True
        End Function
    End Module

End Namespace

Namespace Global.GrapeCity.ActiveReports.Export.Pdf.Section

    Public Enum PdfVersion
        Pdf17
    End Enum

    ''' <summary>Writes a run report's pages to PDF through PDFsharp.</summary>
    Public Class PdfExport
        Inherits ComponentModel.Component

        ''' <summary>
        ''' Export ignores Version and always marks the file as PDF 1.7. The enum offers only that
        ''' one value, whereas ActiveReports' PdfVersion also has earlier PDF versions and PDF/A
        ''' variants to choose from.
        ''' </summary>
        Public Property Version As PdfVersion = PdfVersion.Pdf17

        Public Sub Export(document As SectionDocument, stream As IO.Stream)
            StandInFontResolver.Install()
            Using pdf As New PdfSharp.Pdf.PdfDocument
                pdf.Version = 17
                For Each p As Page In document.Pages
                    Dim page As PdfSharp.Pdf.PdfPage = pdf.AddPage
                    page.Width = XUnit.FromInch(p.Width)
                    page.Height = XUnit.FromInch(p.Height)
                    Using g As XGraphics = XGraphics.FromPdfPage(page)
                        p.Draw(g)
                    End Using
                Next
                pdf.Save(stream, False)
            End Using
        End Sub
    End Class

End Namespace

Namespace Global.GrapeCity.ActiveReports.Viewer.Win

    ''' <summary>Shows a report's pages one at a time, with a toolbar to print and to turn the pages.</summary>
    Public Class Viewer
        Inherits UserControl

        Private ReadOnly mCanvas As New Panel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = SystemColors.AppWorkspace}
        Private ReadOnly mPageBox As New PictureBox With {.BackColor = Color.White}
        Private mDocument As SectionDocument

        Public Sub New()
            Toolbar = New Viewer_Toolbar(Me)
            Sidebar = New Viewer_Sidebar
            ReportViewer = New Viewer_ReportViewer
            mCanvas.Controls.Add(mPageBox)
            AddHandler mPageBox.Paint, AddressOf PaintPage
            AddHandler mCanvas.Resize, Sub() ShowPage()
            Controls.Add(mCanvas)
            Controls.Add(Toolbar.ToolStrip)
        End Sub

        Public ReadOnly Property Toolbar As Viewer_Toolbar
        Public ReadOnly Property Sidebar As Viewer_Sidebar
        Public ReadOnly Property ReportViewer As Viewer_ReportViewer
        Public Property PreviewPages As Integer
        Private mCurrentPage As Integer

        ''' <summary>One-based number of the page shown.</summary>
        Public Property CurrentPage As Integer
            Get
                Return mCurrentPage
            End Get
            Set(value As Integer)
                mCurrentPage = value
                ShowPage()
            End Set
        End Property

        Friend ReadOnly Property PageCount As Integer
            Get
                Return If(mDocument Is Nothing, 0, mDocument.Pages.Count)
            End Get
        End Property

        ''' <summary>Runs the report and shows its first page.</summary>
        Public Sub LoadDocument(report As SectionReport)
            report.Run()
            LoadDocument(report.Document)
        End Sub

        Public Sub LoadDocument(document As SectionDocument)
            mDocument = document
            CurrentPage = If(document.Pages.Count > 0, 1, 0)
        End Sub

        Friend Sub PrintDocument()
            If mDocument IsNot Nothing Then mDocument.Print(True, True)
        End Sub

        Private Sub ShowPage()
            Toolbar.UpdatePage()
            If mDocument Is Nothing OrElse mCurrentPage < 1 OrElse mCurrentPage > mDocument.Pages.Count Then
                mPageBox.Visible = False
                Exit Sub
            End If
            Dim p As Page = mDocument.Pages(mCurrentPage - 1)
            mPageBox.Size = New Size(CInt(p.Width * PixelsPerInch), CInt(p.Height * PixelsPerInch))
            mPageBox.Location = New Point(Math.Max(0, (mCanvas.ClientSize.Width - mPageBox.Width) \ 2), 0)
            mPageBox.Visible = True
            mPageBox.Invalidate()
        End Sub

        ''' <summary>Zoom -1 fits the page width to the window; otherwise it is a percentage of 96 pixels an inch.</summary>
        Private ReadOnly Property PixelsPerInch As Single
            Get
                If ReportViewer.Zoom > 0 OrElse mDocument Is Nothing OrElse mCurrentPage < 1 Then Return 96.0! * If(ReportViewer.Zoom > 0, ReportViewer.Zoom, 100) / 100
                Return Math.Max(10, (mCanvas.ClientSize.Width - SystemInformation.VerticalScrollBarWidth) / mDocument.Pages(mCurrentPage - 1).Width)
            End Get
        End Property

        Private Sub PaintPage(sender As Object, e As PaintEventArgs)
            If mDocument Is Nothing OrElse mCurrentPage < 1 OrElse mCurrentPage > mDocument.Pages.Count Then Exit Sub
            mDocument.Pages(mCurrentPage - 1).Draw(e.Graphics, PixelsPerInch)
        End Sub
    End Class

    Public Class Viewer_Toolbar
        Private ReadOnly mViewer As Viewer
        Private ReadOnly mPageLabel As New ToolStripLabel With {.Name = "tsbPageNo"}

        Friend Sub New(viewer As Viewer)
            mViewer = viewer
            ' The toolbar built here holds only previous-page, next-page and print buttons plus a
            ' page label. ActiveReports' viewer toolbar also carries other controls, such as zoom
            ' and search.
            ToolStrip = New ToolStrip With {.Dock = DockStyle.Top}
            Dim printImage As New Bitmap(16, 16)
            Using g As Graphics = Graphics.FromImage(printImage)
                g.FillRectangle(Brushes.Gray, 2, 6, 12, 6)
                g.FillRectangle(Brushes.White, 4, 2, 8, 5)
            End Using
            ToolStrip.Items.Add(New ToolStripButton("<", Nothing, Sub() mViewer.CurrentPage = Math.Max(1, mViewer.CurrentPage - 1)) With {.Name = "tsbPrevPage"})
            ToolStrip.Items.Add(New ToolStripButton(">", Nothing, Sub() mViewer.CurrentPage = Math.Min(mViewer.PageCount, mViewer.CurrentPage + 1)) With {.Name = "tsbNextPage"})
            ToolStrip.Items.Add(New ToolStripButton("", printImage, Sub() mViewer.PrintDocument()) With {.Name = "tsbPrint", .ToolTipText = "Print"})
            ToolStrip.Items.Add(mPageLabel)
        End Sub

        Public ReadOnly Property ToolStrip As ToolStrip

        Friend Sub UpdatePage()
            mPageLabel.Text = If(mViewer.PageCount = 0, "", mViewer.CurrentPage & " / " & mViewer.PageCount)
        End Sub
    End Class

    Public Class Viewer_ReportViewer
        Public Property Zoom As Integer = 100
    End Class

    ''' <summary>Settings of the side bar's panels (the stand-in shows no side bar).</summary>
    Public Class Viewer_Sidebar
        Public Property Width As Integer
        Public ReadOnly Property ParametersPanel As New Viewer_SidebarPanel
        Public ReadOnly Property SearchPanel As New Viewer_SidebarPanel
        Public ReadOnly Property ThumbnailsPanel As New Viewer_SidebarPanel
        Public ReadOnly Property TocPanel As New Viewer_SidebarPanel
    End Class

    Public Class Viewer_SidebarPanel
        Public Property ContextMenu As Object
        Public Property Text As String
        Public Property Width As Integer
        Public Property Zoom As Double
        Public Property Expanded As Boolean
    End Class

End Namespace
