' Stand-in for the maker's library TJPDFViewer (PDFViewer), written from its callers (ucFMAPDFViewer),
' not the maker's code. A PDF renderer is not rebuilt: this viewer opens the document with PDFsharp
' and shows each of its pages as a sheet of the page's size, drawn by poppler's pdftoppm (Debian's
' poppler-utils) where it is installed, else headed with the file name and the page number, at the
' chosen zoom or fitted to the window. Its tool bar sets the view and offers
' the e-mail button. A file that is missing, not a PDF or password protected raises
' DocumentDidNotLoad; OpenFile("") empties the view.

Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO

Namespace TJPDFViewer

    Public Class PDFViewer
        Inherits System.Windows.Forms.UserControl

        Public Enum ViewMode
            FitToPage
            ZoomToPercentage
        End Enum

        Public Event DocumentLoaded(ByRef FilePathAndName As String)
        Public Event DocumentDidNotLoad()
        Public Event ViewChanged(ByVal DocViewMode As ViewMode)
        Public Event SendEmail(ByVal Path As String)

        Private Shared ReadOnly ZoomSteps As Integer() = {25, 50, 75, 100, 125, 150, 200, 300, 400}
        Private Const PageGap As Integer = 10

        Private mFilePath As String = ""
        Private mPageSizes As New List(Of SizeF)   ' in points
        Private ReadOnly mPageImages As New List(Of Image)
        Private mViewMode As ViewMode = ViewMode.FitToPage
        Private mZoom As Integer = 100
        Private mSettingView As Boolean = False

        Private ReadOnly tsTools As New ToolStrip
        Private WithEvents tsbFit As New ToolStripButton("Fit to page")
        Private WithEvents tscZoom As New ToolStripComboBox
        Private WithEvents tsbEmail As New ToolStripButton("E-mail")
        Private WithEvents pnlPages As New Panel

        Public Sub New()
            tsTools.GripStyle = ToolStripGripStyle.Hidden
            tscZoom.DropDownStyle = ComboBoxStyle.DropDownList
            For Each z As Integer In ZoomSteps
                tscZoom.Items.Add(z & "%")
            Next
            tsbEmail.Alignment = ToolStripItemAlignment.Right
            tsbEmail.Visible = False
            tsTools.Items.AddRange(New ToolStripItem() {tsbFit, tscZoom, tsbEmail})
            pnlPages.Dock = DockStyle.Fill
            pnlPages.AutoScroll = True
            pnlPages.BackColor = SystemColors.AppWorkspace
            Controls.Add(pnlPages)
            Controls.Add(tsTools)
            ShowView()
        End Sub

        Public ReadOnly Property DocumentHasLoaded() As Boolean
            Get
                Return mFilePath.Length > 0
            End Get
        End Property

        Public Property DocViewMode() As ViewMode
            Get
                Return mViewMode
            End Get
            Set(ByVal value As ViewMode)
                mViewMode = value
                ShowView()
            End Set
        End Property

        Public Property DocViewZoomPercentage() As Integer
            Get
                Return mZoom
            End Get
            Set(ByVal value As Integer)
                mZoom = Math.Max(ZoomSteps(0), Math.Min(ZoomSteps(ZoomSteps.Length - 1), value))
                ShowView()
            End Set
        End Property

        Public Property ShowEmailButton() As Boolean
            Get
                Return tsbEmail.Available
            End Get
            Set(ByVal value As Boolean)
                tsbEmail.Available = value
            End Set
        End Property

        ''' <summary>
        ''' Shows the document at FilePath; "" empties the view. The file is read into memory, so it
        ''' is not held open while shown.
        ''' </summary>
        Public Sub OpenFile(ByVal FilePath As String)
            mFilePath = ""
            mPageSizes.Clear()
            For Each img As Image In mPageImages
                img.Dispose()
            Next
            mPageImages.Clear()
            If String.IsNullOrEmpty(FilePath) Then
                ShowView()
                Exit Sub
            End If

            Dim bytPdf As Byte() = Nothing
            Try
                bytPdf = System.IO.File.ReadAllBytes(FilePath)
                Using ms As New System.IO.MemoryStream(bytPdf)
                    Using doc As PdfDocument = PdfReader.Open(ms, PdfDocumentOpenMode.Import)
                        For Each page As PdfPage In doc.Pages
                            mPageSizes.Add(New SizeF(CSng(page.Width.Point), CSng(page.Height.Point)))
                        Next
                    End Using
                End Using
            Catch ex As Exception
                mPageSizes.Clear()
            End Try

            If mPageSizes.Count = 0 Then
                ShowView()
                RaiseEvent DocumentDidNotLoad()
            Else
                mFilePath = FilePath
                mPageImages.AddRange(RenderPages(bytPdf))
                ShowView()
                RaiseEvent DocumentLoaded(FilePath)
            End If
        End Sub

        ' The pages as pictures from pdftoppm, in page order; none where it is not installed.
        Private Shared Function RenderPages(ByVal bytPdf As Byte()) As List(Of Image)
            Dim pages As New List(Of Image)
            Dim strDir As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "pdfviewer_" & Guid.NewGuid.ToString("N"))
            System.IO.Directory.CreateDirectory(strDir)
            Try
                System.IO.File.WriteAllBytes(System.IO.Path.Combine(strDir, "doc.pdf"), bytPdf)
                Dim psi As New ProcessStartInfo("pdftoppm", "-r 100 -png doc.pdf page") With {.WorkingDirectory = strDir, .UseShellExecute = False, .CreateNoWindow = True}
                Using p As Process = Process.Start(psi)
                    p.WaitForExit()
                End Using
                For Each f As String In System.IO.Directory.GetFiles(strDir, "page*.png").OrderBy(Function(n) n.Length).ThenBy(Function(n) n, StringComparer.Ordinal)
                    Using ms As New System.IO.MemoryStream(System.IO.File.ReadAllBytes(f)), img As Image = Image.FromStream(ms)
                        pages.Add(New Bitmap(img))
                    End Using
                Next
            Catch ex As System.ComponentModel.Win32Exception
                ' pdftoppm is not installed: the sheets stay plain
            Finally
                System.IO.Directory.Delete(strDir, True)
            End Try
            Return pages
        End Function

        ' Scale from points to pixels for the current view.
        Private Function PageScale() As Single
            If mViewMode = ViewMode.FitToPage AndAlso mPageSizes.Count > 0 Then
                Dim largest As SizeF = mPageSizes(0)
                For Each sz As SizeF In mPageSizes
                    If sz.Width * sz.Height > largest.Width * largest.Height Then largest = sz
                Next
                Dim room As Size = pnlPages.ClientSize
                Return Math.Max(0.05F, Math.Min((room.Width - 2 * PageGap) / largest.Width, (room.Height - 2 * PageGap) / largest.Height))
            End If
            Return mZoom / 100.0F * 96.0F / 72.0F
        End Function

        Private Sub ShowView()
            mSettingView = True
            tsbFit.Checked = (mViewMode = ViewMode.FitToPage)
            tscZoom.SelectedIndex = If(mViewMode = ViewMode.FitToPage, -1, Array.IndexOf(ZoomSteps, mZoom))
            mSettingView = False

            Dim scale As Single = PageScale()
            Dim intWidth As Integer = 0
            Dim intHeight As Integer = PageGap
            For Each sz As SizeF In mPageSizes
                intWidth = Math.Max(intWidth, CInt(sz.Width * scale) + 2 * PageGap)
                intHeight += CInt(sz.Height * scale) + PageGap
            Next
            pnlPages.AutoScrollMinSize = If(mPageSizes.Count = 0, Size.Empty, New Size(intWidth, intHeight))
            pnlPages.Invalidate()
        End Sub

        Private Sub pnlPages_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles pnlPages.Paint
            Dim scale As Single = PageScale()
            Dim intTop As Integer = PageGap + pnlPages.AutoScrollPosition.Y
            Dim strName As String = System.IO.Path.GetFileName(mFilePath)
            For i As Integer = 0 To mPageSizes.Count - 1
                Dim w As Integer = CInt(mPageSizes(i).Width * scale)
                Dim h As Integer = CInt(mPageSizes(i).Height * scale)
                Dim intLeft As Integer = Math.Max(PageGap, (pnlPages.ClientSize.Width - w) \ 2) + pnlPages.AutoScrollPosition.X
                Dim sheet As New Rectangle(intLeft, intTop, w, h)
                e.Graphics.FillRectangle(Brushes.White, sheet)
                If i < mPageImages.Count Then
                    e.Graphics.DrawImage(mPageImages(i), sheet)
                Else
                    TextRenderer.DrawText(e.Graphics, strName & Environment.NewLine & String.Format("{0} / {1}", i + 1, mPageSizes.Count), Font, sheet, Color.DimGray,
                                          TextFormatFlags.HorizontalCenter Or TextFormatFlags.Top Or TextFormatFlags.WordBreak Or TextFormatFlags.NoPrefix)
                End If
                e.Graphics.DrawRectangle(Pens.Black, sheet)
                intTop += h + PageGap
            Next
        End Sub

        Private Sub pnlPages_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles pnlPages.Resize
            If mViewMode = ViewMode.FitToPage Then ShowView()
        End Sub

        Private Sub tsbFit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbFit.Click
            DocViewMode = ViewMode.FitToPage
            RaiseEvent ViewChanged(mViewMode)
        End Sub

        Private Sub tscZoom_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tscZoom.SelectedIndexChanged
            If mSettingView OrElse tscZoom.SelectedIndex < 0 Then Exit Sub
            mZoom = ZoomSteps(tscZoom.SelectedIndex)
            DocViewMode = ViewMode.ZoomToPercentage
            RaiseEvent ViewChanged(mViewMode)
        End Sub

        Private Sub tsbEmail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbEmail.Click
            If DocumentHasLoaded Then RaiseEvent SendEmail(mFilePath)
        End Sub

    End Class

End Namespace
