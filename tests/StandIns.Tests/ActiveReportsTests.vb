' Tests of the ActiveReports stand-in behaviours the sales-invoice jobs rest on: a report built the way
' the Designer code builds FMASalesInvoice runs its own events, its text boxes get their data, totals and
' page numbers, and the document it gives is exported to PDF, printed and shown in the viewer.

Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Pdf.Section
Imports GrapeCity.ActiveReports.SectionReportModel

Public Class ActiveReportsTests

    ''' <summary>An invoice-like report: a page header, an invoice group, detail lines, a VAT subreport and totals in the page footer.</summary>
    Private Class TestInvoice
        Inherits SectionReport

        Friend WithEvents PageHeader As New PageHeader With {.Height = 1.0!}
        Friend WithEvents GroupHeader1 As New GroupHeader With {.Name = "GroupHeader1", .DataField = "INVOICE_ID", .Height = 0!}
        Friend WithEvents Detail As New Detail With {.Height = 0.3!}
        Friend WithEvents GroupFooter1 As New GroupFooter With {.Name = "GroupFooter1", .PrintAtBottom = True, .Height = 0!}
        Friend WithEvents PageFooter As New PageFooter With {.Height = 1.0!}
        Friend picHeader As New Picture With {.Left = 6, .Top = 0, .Width = 1.5!, .Height = 0.5!, .SizeMode = SizeModes.Zoom}
        Friend lblTitle As New Label With {.Text = "[%title%]", .Left = 0.5!, .Top = 0.1!, .Width = 5, .Height = 0.3!, .Style = "font-size: 12pt; font-weight: bold"}
        Friend riPage As New ReportInfo With {.FormatString = "{PageNumber}", .Visible = False}
        Friend riPageCount As New ReportInfo With {.FormatString = "{PageCount}", .Visible = False}
        Friend riPageNumber As New ReportInfo With {.FormatString = "Page {PageNumber} of {PageCount}", .Left = 5, .Top = 0.5!, .Width = 2, .Height = 0.2!}
        Friend txtNarrative As New TextBox With {.DataField = "NARRATIVE", .Left = 0.5!, .Top = 0, .Width = 4, .Height = 0.2!, .Text = "Narrative"}
        Friend txtAmount As New TextBox With {.DataField = "AMOUNT_NET", .Left = 5, .Top = 0, .Width = 1.5!, .Height = 0.2!, .Style = "text-align: right"}
        Friend txtTotal As New TextBox With {.DataField = "AMOUNT_NET", .SummaryType = SummaryType.GrandTotal, .Left = 5, .Top = 0.1!, .Width = 1.5!, .Height = 0.2!}
        Friend lblContinued As New Label With {.Left = 0.5!, .Top = 0.1!, .Width = 3, .Height = 0.2!}
        Friend srVAT As New SubReport With {.Left = 0.5!, .Top = 0.4!, .Width = 3, .Height = 0.5!}
        Friend DataInitializeCount As Integer
        Friend LastPages As New List(Of String)

        Public Sub New()
            PageHeader.Controls.AddRange(New ARControl() {picHeader, lblTitle, riPage, riPageCount, riPageNumber})
            Detail.Controls.AddRange(New ARControl() {txtNarrative, txtAmount})
            PageFooter.Controls.AddRange(New ARControl() {lblContinued, txtTotal, srVAT})
            Sections.Add(PageHeader) : Sections.Add(GroupHeader1) : Sections.Add(Detail) : Sections.Add(GroupFooter1) : Sections.Add(PageFooter)
            PageSettings.PaperWidth = 8.27! : PageSettings.PaperHeight = 11.69!
            StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Verdana; font-size: 8.5pt", "Normal"))
        End Sub

        Private Sub Me_DataInitialize(sender As Object, e As EventArgs) Handles Me.DataInitialize
            DataInitializeCount += 1
            lblTitle.Text = lblTitle.Text.Replace("[%title%]", "Invoice VN-" & DirectCast(DataSource, DataView)(0)("INVOICE_ID").ToString)
            txtAmount.OutputFormat = "#,##0.00;(#,##0.00);-"
            txtTotal.OutputFormat = txtAmount.OutputFormat
        End Sub

        Private Sub PageFooter_Format(sender As Object, e As EventArgs) Handles PageFooter.Format
            Dim vat As New TestVat
            Dim rows As DataView = DirectCast(DataSource, DataView).ToTable.DefaultView
            rows.Sort = "VAT_RATE"
            vat.DataSource = rows
            srVAT.Report = vat
            txtTotal.Visible = True
        End Sub

        Private Sub PageFooter_BeforePrint(sender As Object, e As EventArgs) Handles PageFooter.BeforePrint
            Dim last As Boolean = riPage.Text.Equals(riPageCount.Text)
            lblContinued.Text = If(last, "", "Continued on page " & (CInt(riPage.Text) + 1))
            txtTotal.Visible = last
            srVAT.Visible = last
            If last Then LastPages.Add(riPage.Text)
        End Sub
    End Class

    ''' <summary>The VAT breakdown: one line a VAT rate with the subtotal of its lines.</summary>
    Private Class TestVat
        Inherits SectionReport
        Friend WithEvents GroupHeader1 As New GroupHeader With {.Name = "GroupHeader1", .DataField = "VAT_RATE", .Height = 0!}
        Friend WithEvents GroupFooter1 As New GroupFooter With {.Name = "GroupFooter1", .Height = 0.25!}
        Friend txtRate As New TextBox With {.DataField = "VAT_RATE", .Width = 1, .Height = 0.2!}
        Friend txtNet As New TextBox With {.DataField = "AMOUNT_NET", .SummaryType = SummaryType.SubTotal, .SummaryGroup = "GroupHeader1", .SummaryRunning = SummaryRunning.Group, .Left = 1, .Width = 1.5!, .Height = 0.2!, .OutputFormat = "0.00"}
        Public Sub New()
            GroupFooter1.Controls.AddRange(New ARControl() {txtRate, txtNet})
            Sections.Add(GroupHeader1) : Sections.Add(New Detail) : Sections.Add(GroupFooter1)
            PrintWidth = 2.5!
        End Sub
    End Class

    Private Shared Function InvoiceRows(count As Integer) As DataView
        Dim t As New DataTable
        t.Columns.Add("INVOICE_ID", GetType(Integer))
        t.Columns.Add("NARRATIVE", GetType(String))
        t.Columns.Add("AMOUNT_NET", GetType(Decimal))
        t.Columns.Add("VAT_RATE", GetType(Decimal))
        For i As Integer = 1 To count
            t.Rows.Add(42, "Line " & i, If(i = 2, -1234.5D, 10D * i), If(i Mod 2 = 0, 20D, 7D))
        Next
        Return t.DefaultView
    End Function

    Private Shared Function Texts(report As SectionReport, page As Integer) As List(Of String)
        Return report.Document.Pages(page).Items.OfType(Of Document.PageText).SelectMany(Function(t) t.Lines).ToList
    End Function

    <Fact>
    Public Sub Run_BindsRowsFormatsTotalsAndRunsTheReportsEvents()
        Dim rpt As New TestInvoice With {.DataSource = InvoiceRows(3), .Culture = Globalization.CultureInfo.InvariantCulture}
        rpt.Run()

        Assert.Equal(1, rpt.DataInitializeCount)
        Assert.Equal(1, rpt.Document.Pages.Count)
        Dim page As List(Of String) = Texts(rpt, 0)
        Assert.Contains("Invoice VN-42", page)
        Assert.Contains("Page 1 of 1", page)
        Assert.Contains("Line 3", page)
        Assert.Contains("(1,234.50)", page)
        ' Grand total of the lines 10 - 1234.50 + 30, shown on the last page only.
        Assert.Contains("(1,194.50)", page)
        ' The subreport groups by VAT rate: 7% for lines 1 and 3, 20% for line 2.
        Assert.Contains("40.00", page)
        Assert.Contains("-1234.50", page)
        Assert.DoesNotContain(page, Function(s) s.StartsWith("Continued"))
        Assert.Equal({"1"}, rpt.LastPages)
    End Sub

    <Fact>
    Public Sub Run_BreaksPagesAndGivesEachPageItsNumberAndTheCount()
        Dim rpt As New TestInvoice With {.DataSource = InvoiceRows(40)}
        rpt.Run()

        Assert.Equal(2, rpt.Document.Pages.Count)
        Assert.Contains("Page 1 of 2", Texts(rpt, 0))
        Assert.Contains("Continued on page 2", Texts(rpt, 0))
        Assert.Contains("Page 2 of 2", Texts(rpt, 1))
        Assert.Contains("Line 40", Texts(rpt, 1))
        ' Only the second page counted as last, in the second layout pass as well as the first.
        Assert.Equal({"2"}, rpt.LastPages)
        ' Detail lines stay between the page header and footer.
        Dim lines As IEnumerable(Of Document.PageText) = rpt.Document.Pages(0).Items.OfType(Of Document.PageText).Where(Function(t) t.Lines(0).StartsWith("Line "))
        Assert.True(lines.Min(Function(t) t.Y) >= 1 + 1)
        Assert.True(lines.Max(Function(t) t.Y + 0.3!) <= 11.69! - 1 - 1 + 0.001!)
    End Sub

    <Fact>
    Public Sub PdfExport_WritesThePagesWithTheReportsText()
        Dim rpt As New TestInvoice With {.DataSource = InvoiceRows(40)}
        ' The letterhead picture, as DataInitialize of FMASalesInvoice loads it from FMA_LETTERHEADS.
        rpt.picHeader.Image = New Bitmap(40, 20)
        rpt.Run()
        Dim ms As New MemoryStream
        Call New PdfExport With {.Version = PdfVersion.Pdf17}.Export(rpt.Document, ms)

        ms.Position = 0
        Using pdf As PdfSharp.Pdf.PdfDocument = PdfSharp.Pdf.IO.PdfReader.Open(ms, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
            Assert.Equal(2, pdf.PageCount)
            Assert.Equal(8.27, pdf.Pages(0).Width.Inch, 2)
            Dim text As String = PdfText(pdf.Pages(1))
            Assert.Contains("Page 2 of 2", text)
            Assert.Contains("Line 40", text)
            Dim images As PdfSharp.Pdf.PdfDictionary = pdf.Pages(1).Resources.Elements.GetDictionary("/XObject")
            Assert.Contains(images.Elements.Keys, Function(k) images.Elements.GetDictionary(k).Elements.GetName("/Subtype") = "/Image")
        End Using
    End Sub

    ''' <summary>The text strings a page shows (PDFsharp writes Latin text as literal strings).</summary>
    Private Shared Function PdfText(page As PdfSharp.Pdf.PdfPage) As String
        Dim content As String = String.Concat(page.Contents.Elements.OfType(Of PdfSharp.Pdf.Advanced.PdfReference).Select(
            Function(r) Text.Encoding.GetEncoding(1252).GetString(DirectCast(r.Value, PdfSharp.Pdf.PdfDictionary).Stream.UnfilteredValue)))
        Return String.Join(vbLf, Text.RegularExpressions.Regex.Matches(content, "\(((?:\\.|[^\\)])*)\)\s*Tj").Cast(Of Text.RegularExpressions.Match).
            Select(Function(m) Text.RegularExpressions.Regex.Replace(m.Groups(1).Value, "\\(.)", "$1")))
    End Function

    <Fact>
    Public Sub Print_PrintsEveryPageOnTheDocumentsPrinter()
        Dim rpt As New TestInvoice With {.DataSource = InvoiceRows(40)}
        rpt.Run()
        ' No printer is installed here, so the document's PrintPage handler draws on bitmaps as a printer would.
        Dim printed As Integer = 0
        Dim more As Boolean = True
        While more
            Using bmp As New Bitmap(827, 1169), g As Graphics = Graphics.FromImage(bmp)
                Dim e As New Drawing.Printing.PrintPageEventArgs(g, New Rectangle(0, 0, 827, 1169), New Rectangle(0, 0, 827, 1169), New Drawing.Printing.PageSettings)
                rpt.Document.PrintPage(rpt.Document.Printer, e)
                more = e.HasMorePages
                printed += 1
                ' Something dark was drawn in the page body.
                Assert.True(Enumerable.Range(0, 50).Any(Function(i) bmp.GetPixel(100 + i, 250).R < 128))
            End Using
        End While
        Assert.Equal(2, printed)
    End Sub

    <Fact>
    Public Sub Viewer_LoadDocumentRunsTheReportAndShowsItsPages()
        Dim rpt As New TestInvoice With {.DataSource = InvoiceRows(40)}
        Using v As New Viewer.Win.Viewer
            v.ReportViewer.Zoom = -1
            v.LoadDocument(rpt)
            Assert.Equal(2, rpt.Document.Pages.Count)
            Assert.Equal(1, v.CurrentPage)
            ' clsActiveReports swaps the print button, third on the toolbar, for its own.
            Assert.Equal("tsbPrint", v.Toolbar.ToolStrip.Items(2).Name)
            Assert.NotNull(v.Toolbar.ToolStrip.Items(2).Image)
        End Using
    End Sub

End Class
