' Stand-in for ComponentOne C1.C1Report: PDF output of the report stand-in (see C1Report.vb),
' handing on to the served PDFsharp package. PDFsharp needs the font files themselves:
' StandInFontResolver (stubs/Syncfusion/PdfFonts.vb, linked into this project) finds them.
Imports System.IO
Imports PdfSharp.Drawing
Imports PdfSharp.Drawing.Layout
Imports PdfSharp.Pdf

Namespace C1.C1Report

    Friend Module PdfWriter

        Public Sub Write(pages As List(Of RenderedPage), fileName As String)
            StandInFontResolver.Install()
            Using doc As New PdfDocument
                For Each p As RenderedPage In pages
                    Dim page As PdfPage = doc.AddPage()
                    page.Width = XUnit.FromPoint(p.WidthTwips / 20)
                    page.Height = XUnit.FromPoint(p.HeightTwips / 20)
                    Using gfx As XGraphics = XGraphics.FromPdfPage(page)
                        For Each it As PageItem In p.Items
                            DrawItem(gfx, it)
                        Next
                    End Using
                Next
                doc.Save(fileName)
            End Using
        End Sub

        Private Function ToX(c As Color) As XColor
            Return XColor.FromArgb(c.A, c.R, c.G, c.B)
        End Function

        Private Sub DrawItem(gfx As XGraphics, it As PageItem)
            Dim r As New XRect(it.Bounds.X / 20, it.Bounds.Y / 20, it.Bounds.Width / 20, it.Bounds.Height / 20)
            If it.BackColor.A > 0 Then gfx.DrawRectangle(New XSolidBrush(ToX(it.BackColor)), r)
            If it.Image IsNot Nothing Then
                Try
                    Using ms As New MemoryStream(it.Image), img As XImage = XImage.FromStream(ms)
                        Dim fit As RectangleF = GdiPainter.FitImage(New RectangleF(CSng(r.X), CSng(r.Y), CSng(r.Width), CSng(r.Height)), CSng(img.PointWidth), CSng(img.PointHeight))
                        gfx.DrawImage(img, fit.X, fit.Y, fit.Width, fit.Height)
                    End Using
                Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is InvalidOperationException OrElse TypeOf ex Is NotSupportedException
                    ' not an image PDFsharp can read: left out
                End Try
            End If
            Dim pen As New XPen(ToX(it.ForeColor), 0.75)
            Select Case it.LineSlant
                Case 1 : gfx.DrawLine(pen, r.Left, r.Top, r.Right, r.Bottom)
                Case 2 : gfx.DrawLine(pen, r.Left, r.Bottom, r.Right, r.Top)
            End Select
            If it.Border Then gfx.DrawRectangle(pen, r)
            If String.IsNullOrEmpty(it.Text) Then Return
            Dim style As XFontStyleEx = XFontStyleEx.Regular
            If it.Font.Bold Then style = style Or XFontStyleEx.Bold
            If it.Font.Italic Then style = style Or XFontStyleEx.Italic
            If it.Font.Underline Then style = style Or XFontStyleEx.Underline
            Dim font As New XFont(it.Font.Name, it.Font.SizeInPoints, style)
            Dim brush As New XSolidBrush(ToX(it.ForeColor))
            Dim h As Integer = it.Align Mod 3
            Dim v As Integer = it.Align \ 3
            Dim text As String = it.Text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)
            If it.WordWrap AndAlso (text.Contains(vbLf) OrElse gfx.MeasureString(text, font).Width > r.Width) Then
                Dim tf As New XTextFormatter(gfx)
                tf.Alignment = If(h = 1, XParagraphAlignment.Center, If(h = 2, XParagraphAlignment.Right, XParagraphAlignment.Left))
                gfx.Save()
                gfx.IntersectClip(New XRect(r.X, r.Y, r.Width, Math.Max(r.Height, font.GetHeight())))
                tf.DrawString(text, font, brush, r, XStringFormats.TopLeft)
                gfx.Restore()
            Else
                Dim fmt As New XStringFormat With {
                    .Alignment = If(h = 1, XStringAlignment.Center, If(h = 2, XStringAlignment.Far, XStringAlignment.Near)),
                    .LineAlignment = If(v = 1, XLineAlignment.Center, If(v = 2, XLineAlignment.Far, XLineAlignment.Near))}
                gfx.DrawString(text, font, brush, r, fmt)
            End If
        End Sub
    End Module

End Namespace
