' Stand-in for ComponentOne C1.C1Report: PDF output of the report stand-in (see C1Report.vb),
' handing on to the served PDFsharp package. PDFsharp needs the font files themselves: the resolver
' below takes TrueType files from the usual font folders (Windows Fonts, /usr/share/fonts) and falls
' back to DejaVu/Liberation/Arial when the family asked for is not installed.
Imports System.IO
Imports PdfSharp.Drawing
Imports PdfSharp.Drawing.Layout
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Namespace C1.C1Report

    Friend Module PdfWriter

        Public Sub Write(pages As List(Of RenderedPage), fileName As String)
            FileFontResolver.Install()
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

    ''' <summary>Finds TrueType files for PDFsharp by family name, with a fallback family.</summary>
    Friend Class FileFontResolver
        Implements IFontResolver

        Private Shared ReadOnly sLock As New Object
        Private Shared sInstalled As Boolean
        Private Shared sFiles As Dictionary(Of String, String)

        ''' <summary>Sets this resolver for PDFsharp once, unless the application set one already (then as the fallback).</summary>
        Public Shared Sub Install()
            SyncLock sLock
                If sInstalled Then Return
                sInstalled = True
                Try
                    If GlobalFontSettings.FontResolver Is Nothing Then
                        GlobalFontSettings.FontResolver = New FileFontResolver
                    ElseIf GlobalFontSettings.FallbackFontResolver Is Nothing Then
                        GlobalFontSettings.FallbackFontResolver = New FileFontResolver
                    End If
                Catch ex As InvalidOperationException
                    ' fonts were used already with another resolver: keep it
                End Try
            End SyncLock
        End Sub

        Private Shared Function Files() As Dictionary(Of String, String)
            SyncLock sLock
                If sFiles IsNot Nothing Then Return sFiles
                sFiles = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                Dim dirs As New List(Of String) From {
                    Environment.GetFolderPath(Environment.SpecialFolder.Fonts),
                    "/usr/share/fonts", "/usr/local/share/fonts",
                    Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".fonts")}
                For Each d As String In dirs
                    If String.IsNullOrEmpty(d) OrElse Not Directory.Exists(d) Then Continue For
                    For Each f As String In Directory.EnumerateFiles(d, "*.*", SearchOption.AllDirectories)
                        If f.EndsWith(".ttf", StringComparison.OrdinalIgnoreCase) Then
                            Dim key As String = Path.GetFileNameWithoutExtension(f)
                            If Not sFiles.ContainsKey(key) Then sFiles(key) = f
                        End If
                    Next
                Next
                Return sFiles
            End SyncLock
        End Function

        Private Shared Function Candidates(family As String, bold As Boolean, italic As Boolean) As IEnumerable(Of String)
            Dim plain As String = family.Replace(" ", "")
            Dim suffixes As String() = If(bold AndAlso italic, {"-BoldItalic", "-BoldOblique", "bi", "z"},
                                       If(bold, {"-Bold", "bd", "b"}, If(italic, {"-Italic", "-Oblique", "i"}, {"", "-Regular", "-Roman"})))
            Dim result As New List(Of String)
            For Each fam As String In {plain, "Liberation" & If(plain.ToLower.Contains("times") OrElse plain.ToLower.Contains("serif"), "Serif", If(plain.ToLower.Contains("cour"), "Mono", "Sans")),
                                        "DejaVu" & If(plain.ToLower.Contains("times") OrElse plain.ToLower.Contains("serif"), "Serif", If(plain.ToLower.Contains("cour"), "SansMono", "Sans")),
                                        "arial", "DejaVuSans"}
                For Each s As String In suffixes
                    result.Add(fam & s)
                Next
                If bold OrElse italic Then result.Add(fam)
                If fam.StartsWith("Liberation") Then result.Add(fam & "-Regular")
            Next
            Return result
        End Function

        Public Function ResolveTypeface(familyName As String, isBold As Boolean, isItalic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            Dim known As Dictionary(Of String, String) = Files()
            For Each c As String In Candidates(familyName, isBold, isItalic)
                If known.ContainsKey(c) Then
                    Dim simulateItalic As Boolean = isItalic AndAlso Not (c.ToLower.Contains("italic") OrElse c.ToLower.Contains("oblique") OrElse c.EndsWith("i") OrElse c.EndsWith("z"))
                    Return New FontResolverInfo(c, False, simulateItalic)
                End If
            Next
            If known.Count > 0 Then Return New FontResolverInfo(known.Keys.First())
            Return Nothing
        End Function

        Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
            Dim f As String = Nothing
            If Files().TryGetValue(faceName, f) Then Return File.ReadAllBytes(f)
            Return Nothing
        End Function
    End Class

End Namespace
