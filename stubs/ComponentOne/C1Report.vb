' Stand-in for ComponentOne C1.C1Report (C1Report, its Fields and Sections) and the C1.C1Preview
' document classes it makes (C1PrintDocument, Export.PdfExporter): cannot be had here.
' A plain banded report, not C1's renderer: Load reads a report definition from an XML document
' (the layout is described in the README and below), Render lays the sections' fields out page by
' page with the rows of DataSource.Recordset (groups, subreports filtered by their field's Text,
' page header/footer, the scripts of ScriptEngine), RenderToFile writes the pages as PDF through the
' served PDFsharp package, and C1Document.Print / Document send them to a System.Drawing printer.
'
' Definition layout (all sizes in twips, 1440 to the inch; booleans -1/0 or True/False):
'   <Reports>
'     <Report>
'       <Name>Debtor Statement</Name>
'       <Layout> Width, MarginLeft, MarginTop, MarginRight, MarginBottom, PageWidth, PageHeight,
'                Orientation (1 portrait, 2 landscape) </Layout>                (A4, 720 margins)
'       <Font><Name>Arial</Name><Size>9</Size><Bold/><Italic/><Underline/></Font>  (report default)
'       <OnPage>script run as each page starts</OnPage>
'       <DataSource><ConnectionString/><RecordSource/></DataSource>
'       <Groups><Group><Name/><GroupBy>column or expression</GroupBy><Sort>0 none,1 asc,2 desc</Sort></Group></Groups>
'       <Sections><Section><Name/><Type/><Height/><Visible/><ForcePageBreak>0 none,1 before,2 after,3 both</ForcePageBreak>
'                 <BackColor/><OnFormat/><OnPrint/></Section></Sections>
'           Type: 0 Detail, 1 report Header, 2 report Footer, 3 PageHeader, 4 PageFooter,
'                 5/6 GroupHeader1/GroupFooter1, 7/8 GroupHeader2/GroupFooter2, ...
'       <Fields><Field><Name/><Section>Type of its section</Section><Text/><Calculated/>
'                 <Left/><Top/><Width/><Height/><Visible/><Format/><Align/><WordWrap/><CanGrow/>
'                 <Font>...</Font><ForeColor/><BackColor/><BorderStyle>0/1</BorderStyle><LineSlant>0,1 \,2 /</LineSlant>
'                 <Picture>column holding image bytes</Picture><Subreport>name of another Report</Subreport></Field></Fields>
'     </Report>
'     <Report> ... subreports, referred to by name ... </Report>
'   </Reports>
'   Align: 0 LeftTop 1 CenterTop 2 RightTop 3 LeftMiddle 4 CenterMiddle 5 RightMiddle 6 LeftBottom
'          7 CenterBottom 8 RightBottom 9 General. Colours: #RRGGBB, a colour name or an OLE number.
'   A Calculated field's Text is an expression (ScriptEngine); otherwise it is shown as it is.
'   A subreport field's Text, when set, is an expression giving a DataView filter for the
'   subreport's rows, e.g. "ACC_NO = '" & ACC_NO & "'".
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.IO
Imports System.Xml

Namespace C1.C1Report

    ''' <summary>
    ''' Loading a definition through Load or ReportDefinition clears the fields, sections and
    ''' groups, marks the report unrendered, and then adds one hidden Section for every type from 0
    ''' up to the highest type used, so Sections(n) can be indexed by type and each field is
    ''' attached to the section of its type. Render creates a ReportRenderer, which lays out every
    ''' band in one pass and runs a second pass only when a script has read the total page count and
    ''' that count has changed. The resulting Pages list is shared by the printer document, the PDF
    ''' exporter and PageCollection, and each of these calls EnsureRendered before reading it. While
    ''' a band is laid out, its scripts reach the current row, the aggregate scope, the fields and
    ''' the sections through the renderer's IScriptContext members, which read and write mRow and
    ''' mScope.
    ''' </summary>
    Public Enum FileFormatEnum
        HTML = 0
        PDF = 1
        Text = 2
    End Enum

    Public Class DataSource
        Public Property ConnectionString As String = ""
        Public Property RecordSource As String = ""
        ''' <summary>The rows: a DataView, DataTable or list of rows.</summary>
        Public Property Recordset As Object
    End Class

    Public Class Field
        Friend Owner As C1Report
        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property Calculated As Boolean
        Public Property Left As Double
        Public Property Top As Double
        Public Property Width As Double
        Public Property Height As Double
        Public Property Visible As Boolean = True
        Public Property Format As String = ""
        Public Property Align As Integer = 9
        Public Property WordWrap As Boolean = True
        Public Property CanGrow As Boolean
        Public Property Font As Font
        Public Property ForeColor As Color = Color.Black
        Public Property BackColor As Color = Color.Transparent
        Public Property BorderStyle As Integer
        Public Property LineSlant As Integer
        Public Property Picture As String = ""
        Public Property Subreport As C1Report
        Public Property Section As Integer
        ''' <summary>The value set by a script (Name.Value = ...); otherwise the last value shown.</summary>
        Public Property Value As Object
    End Class

    Public Class FieldCollection
        Inherits StandInCollection(Of Field)

        Default Public Overloads ReadOnly Property Item(name As String) As Field
            Get
                Dim f As Field = Find(name)
                If f Is Nothing Then Throw New ArgumentException("No field named " & name)
                Return f
            End Get
        End Property

        Friend Function Find(name As String) As Field
            Return List.FirstOrDefault(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase))
        End Function
    End Class

    Public Class Section
        Public Property Name As String = ""
        Public Property Type As Integer
        Public Property Height As Double
        Public Property Visible As Boolean = True
        Public Property ForcePageBreak As Integer
        Public Property BackColor As Color = Color.Transparent
        Public Property OnFormat As String = ""
        Public Property OnPrint As String = ""
        Public ReadOnly Property Fields As New FieldCollection
    End Class

    ''' <summary>The sections, indexed by their Type (0 Detail, 1 Header, 2 Footer, 3 PageHeader, ...).</summary>
    Public Class SectionCollection
        Inherits StandInCollection(Of Section)

        Default Public Overloads ReadOnly Property Item(name As String) As Section
            Get
                Return List.FirstOrDefault(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class

    Friend Class ReportGroup
        Public Name As String = ""
        Public GroupBy As String = ""
        Public Sort As Integer
    End Class

    ''' <summary>One thing drawn on a page; positions in twips from the page's top-left corner.</summary>
    Friend Class PageItem
        Public Bounds As RectangleF
        Public Text As String
        Public Font As Font
        Public ForeColor As Color = Color.Black
        Public BackColor As Color = Color.Transparent
        Public Align As Integer
        Public WordWrap As Boolean
        Public Border As Boolean
        Public LineSlant As Integer
        Public Image As Byte()
    End Class

    Friend Class RenderedPage
        Public ReadOnly Items As New List(Of PageItem)
        Public WidthTwips As Single
        Public HeightTwips As Single
    End Class

    Public Class C1Report
        Inherits Component
        Implements ISupportInitialize

        Private mDefinition As String = ""
        Private mDefaultFont As New Font("Arial", 9.0F)
        Friend ReadOnly Groups As New List(Of ReportGroup)
        Friend PageWidth As Double = 11906
        Friend PageHeight As Double = 16838
        Friend MarginLeft As Double = 720
        Friend MarginTop As Double = 720
        Friend MarginRight As Double = 720
        Friend MarginBottom As Double = 720
        Friend Pages As New List(Of RenderedPage)
        Friend Rendered As Boolean
        Private mDocument As ReportPrintDocument
        Private mC1Document As Global.C1.C1Preview.C1PrintDocument

        Public Property ReportName As String = ""
        Public Property OnPage As String = ""
        Public ReadOnly Property DataSource As New DataSource
        Public ReadOnly Property Fields As New FieldCollection
        Public ReadOnly Property Sections As New SectionCollection

        ''' <summary>Raised after Render has laid out new pages (a preview shows them).</summary>
        Friend Event PagesChanged As EventHandler

        ''' <summary>The definition XML of the loaded report; setting it loads it.</summary>
        Public Property ReportDefinition As String
            Get
                Return mDefinition
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then Return
                Dim doc As New XmlDocument
                doc.LoadXml(value)
                Dim node As XmlNode = If(doc.DocumentElement.Name = "Report", doc.DocumentElement, FindReport(doc, ReportName))
                If node Is Nothing Then node = doc.SelectSingleNode("//Report")
                LoadNode(doc, node)
            End Set
        End Property

        ''' <summary>The pages as a PrintDocument, for printing and preview.</summary>
        Public ReadOnly Property Document As PrintDocument
            Get
                If mDocument Is Nothing Then mDocument = New ReportPrintDocument(Me)
                Return mDocument
            End Get
        End Property

        ''' <summary>The rendered document; it is rendered first when it has not been.</summary>
        Public ReadOnly Property C1Document As Global.C1.C1Preview.C1PrintDocument
            Get
                If mC1Document Is Nothing Then mC1Document = New Global.C1.C1Preview.C1PrintDocument(Me)
                Return mC1Document
            End Get
        End Property

        ' ---------------- loading ----------------

        Private Shared Function FindReport(doc As XmlDocument, name As String) As XmlNode
            For Each n As XmlNode In doc.SelectNodes("//Report")
                If String.Equals(NodeText(n, "Name"), name, StringComparison.OrdinalIgnoreCase) Then Return n
            Next
            Return Nothing
        End Function

        ''' <summary>Loads the report called reportName from a definition document.</summary>
        Public Sub Load(doc As XmlDocument, reportName As String)
            Dim node As XmlNode = FindReport(doc, reportName)
            If node Is Nothing Then Throw New ArgumentException("Report '" & reportName & "' not found in the definition.")
            LoadNode(doc, node)
        End Sub

        Private Sub LoadNode(doc As XmlDocument, node As XmlNode)
            Fields.List.Clear()
            Sections.List.Clear()
            Groups.Clear()
            Rendered = False
            Pages.Clear()
            mDefinition = node.OuterXml
            ReportName = NodeText(node, "Name", ReportName)
            OnPage = NodeText(node, "OnPage")
            DataSource.ConnectionString = NodeText(node, "DataSource/ConnectionString")
            DataSource.RecordSource = NodeText(node, "DataSource/RecordSource")
            mDefaultFont = ReadFont(node.SelectSingleNode("Font"), New Font("Arial", 9.0F))
            Dim layout As XmlNode = node.SelectSingleNode("Layout")
            If layout IsNot Nothing Then
                PageWidth = NodeNumber(layout, "PageWidth", 11906)
                PageHeight = NodeNumber(layout, "PageHeight", 16838)
                If NodeNumber(layout, "Orientation", 1) = 2 AndAlso PageHeight > PageWidth Then
                    Dim w As Double = PageWidth : PageWidth = PageHeight : PageHeight = w
                End If
                MarginLeft = NodeNumber(layout, "MarginLeft", 720)
                MarginTop = NodeNumber(layout, "MarginTop", 720)
                MarginRight = NodeNumber(layout, "MarginRight", 720)
                MarginBottom = NodeNumber(layout, "MarginBottom", 720)
            End If
            For Each g As XmlNode In node.SelectNodes("Groups/Group")
                Groups.Add(New ReportGroup With {.Name = NodeText(g, "Name"), .GroupBy = NodeText(g, "GroupBy"), .Sort = CInt(NodeNumber(g, "Sort", 1))})
            Next
            Dim maxType As Integer = 4 + 2 * Groups.Count
            Dim secNodes As XmlNodeList = node.SelectNodes("Sections/Section")
            For Each s As XmlNode In secNodes
                maxType = Math.Max(maxType, CInt(NodeNumber(s, "Type", 0)))
            Next
            For t As Integer = 0 To maxType
                Sections.List.Add(New Section With {.Type = t, .Name = DefaultSectionName(t), .Visible = False})
            Next
            For Each s As XmlNode In secNodes
                Dim sec As Section = Sections(CInt(NodeNumber(s, "Type", 0)))
                sec.Name = NodeText(s, "Name", sec.Name)
                sec.Height = NodeNumber(s, "Height", 0)
                sec.Visible = NodeBool(s, "Visible", True)
                sec.ForcePageBreak = CInt(NodeNumber(s, "ForcePageBreak", 0))
                sec.BackColor = ReadColor(NodeText(s, "BackColor"), Color.Transparent)
                sec.OnFormat = NodeText(s, "OnFormat")
                sec.OnPrint = NodeText(s, "OnPrint")
            Next
            For Each f As XmlNode In node.SelectNodes("Fields/Field")
                Dim fld As New Field With {
                    .Owner = Me,
                    .Name = NodeText(f, "Name"),
                    .Text = NodeText(f, "Text"),
                    .Calculated = NodeBool(f, "Calculated", False),
                    .Left = NodeNumber(f, "Left", 0), .Top = NodeNumber(f, "Top", 0),
                    .Width = NodeNumber(f, "Width", 0), .Height = NodeNumber(f, "Height", 0),
                    .Visible = NodeBool(f, "Visible", True),
                    .Format = NodeText(f, "Format"),
                    .Align = CInt(NodeNumber(f, "Align", 9)),
                    .WordWrap = NodeBool(f, "WordWrap", True),
                    .CanGrow = NodeBool(f, "CanGrow", False),
                    .Font = ReadFont(f.SelectSingleNode("Font"), mDefaultFont),
                    .ForeColor = ReadColor(NodeText(f, "ForeColor"), Color.Black),
                    .BackColor = ReadColor(NodeText(f, "BackColor"), Color.Transparent),
                    .BorderStyle = CInt(NodeNumber(f, "BorderStyle", 0)),
                    .LineSlant = CInt(NodeNumber(f, "LineSlant", 0)),
                    .Picture = NodeText(f, "Picture"),
                    .Section = CInt(NodeNumber(f, "Section", 0))}
                Dim subName As String = NodeText(f, "Subreport")
                If subName.Length > 0 Then
                    Dim subNode As XmlNode = FindReport(doc, subName)
                    If subNode Is Nothing Then Throw New ArgumentException("Subreport '" & subName & "' not found in the definition.")
                    fld.Subreport = New C1Report
                    fld.Subreport.LoadNode(doc, subNode)
                End If
                Fields.List.Add(fld)
                If fld.Section >= 0 AndAlso fld.Section < Sections.Count Then Sections(fld.Section).Fields.List.Add(fld)
            Next
        End Sub

        Private Shared Function DefaultSectionName(t As Integer) As String
            Select Case t
                Case 0 : Return "Detail"
                Case 1 : Return "Header"
                Case 2 : Return "Footer"
                Case 3 : Return "PageHeader"
                Case 4 : Return "PageFooter"
                Case Else : Return If(t Mod 2 = 1, "GroupHeader", "GroupFooter") & CStr((t - 3) \ 2)
            End Select
        End Function

        Private Shared Function NodeText(n As XmlNode, path As String, Optional def As String = "") As String
            Dim c As XmlNode = n.SelectSingleNode(path)
            Return If(c Is Nothing, def, c.InnerText)
        End Function

        Private Shared Function NodeNumber(n As XmlNode, path As String, def As Double) As Double
            Dim s As String = NodeText(n, path)
            Dim d As Double
            If Double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Return d
            Return def
        End Function

        Private Shared Function NodeBool(n As XmlNode, path As String, def As Boolean) As Boolean
            Dim s As String = NodeText(n, path).Trim()
            If s.Length = 0 Then Return def
            Return ScriptEngine.ToBool(s)
        End Function

        Private Shared Function ReadFont(n As XmlNode, def As Font) As Font
            If n Is Nothing Then Return def
            Dim style As FontStyle = FontStyle.Regular
            If NodeBool(n, "Bold", def.Bold) Then style = style Or FontStyle.Bold
            If NodeBool(n, "Italic", def.Italic) Then style = style Or FontStyle.Italic
            If NodeBool(n, "Underline", def.Underline) Then style = style Or FontStyle.Underline
            Return New Font(NodeText(n, "Name", def.Name), CSng(NodeNumber(n, "Size", def.Size)), style)
        End Function

        Private Shared Function ReadColor(s As String, def As Color) As Color
            s = s.Trim()
            If s.Length = 0 Then Return def
            Dim n As Integer
            If Integer.TryParse(s, n) Then Return ColorTranslator.FromOle(n)
            Return ColorTranslator.FromHtml(s)
        End Function

        ' ---------------- rendering ----------------

        ''' <summary>Lays the report out into pages (for the preview, the printer and PDF export).</summary>
        Public Sub Render()
            Dim renderer As New ReportRenderer(Me)
            Pages = renderer.Run()
            Rendered = True
            RaiseEvent PagesChanged(Me, EventArgs.Empty)
        End Sub

        Friend Sub EnsureRendered()
            If Not Rendered Then Render()
        End Sub

        ''' <summary>Renders the report and writes it to a file (PDF).</summary>
        Public Sub RenderToFile(fileName As String, format As FileFormatEnum)
            ' Only PDF is written in this stub, and HTML or Text throws NotSupportedException,
            ' whereas C1Report's RenderToFile also produces HTML and plain-text files.
            If format <> FileFormatEnum.PDF Then Throw New NotSupportedException("Only PDF output is supported.")
            Render()
            PdfWriter.Write(Pages, fileName)
        End Sub

        Friend Function DataRows() As List(Of Object)
            Return RowsOf(DataSource.Recordset, "")
        End Function

        ''' <summary>The rows of a recordset, optionally narrowed by a DataView filter.</summary>
        Friend Shared Function RowsOf(recordset As Object, filter As String) As List(Of Object)
            Dim result As New List(Of Object)
            If recordset Is Nothing Then Return result
            Dim view As DataView = TryCast(recordset, DataView)
            If view Is Nothing AndAlso TypeOf recordset Is DataTable Then view = DirectCast(recordset, DataTable).DefaultView
            If view IsNot Nothing Then
                If Not String.IsNullOrEmpty(filter) Then
                    Dim combined As String = If(String.IsNullOrEmpty(view.RowFilter), filter, "(" & view.RowFilter & ") AND (" & filter & ")")
                    view = New DataView(view.Table, combined, view.Sort, view.RowStateFilter)
                End If
                For Each r As DataRowView In view
                    result.Add(r)
                Next
                Return result
            End If
            For Each r As Object In DirectCast(recordset, IEnumerable)
                result.Add(r)
            Next
            Return result
        End Function

        Friend ReadOnly Property DefaultFont As Font
            Get
                Return mDefaultFont
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>Sends the rendered pages to a System.Drawing printer (and serves the preview).</summary>
    Friend Class ReportPrintDocument
        Inherits PrintDocument

        Private ReadOnly mReport As C1Report
        Private mNext As Integer

        Public Sub New(report As C1Report)
            mReport = report
            DocumentName = If(report.ReportName, "")
        End Sub

        Protected Overrides Sub OnBeginPrint(e As PrintEventArgs)
            mReport.EnsureRendered()
            mNext = 0
            If PrinterSettings.PrintRange = PrintRange.SomePages Then mNext = Math.Max(0, PrinterSettings.FromPage - 1)
            MyBase.OnBeginPrint(e)
        End Sub

        Protected Overrides Sub OnQueryPageSettings(e As QueryPageSettingsEventArgs)
            If mNext < mReport.Pages.Count Then
                Dim p As RenderedPage = mReport.Pages(mNext)
                e.PageSettings.Landscape = p.WidthTwips > p.HeightTwips
            End If
            MyBase.OnQueryPageSettings(e)
        End Sub

        Protected Overrides Sub OnPrintPage(e As PrintPageEventArgs)
            MyBase.OnPrintPage(e)
            If mNext >= mReport.Pages.Count Then
                e.HasMorePages = False
                Return
            End If
            Dim g As Graphics = e.Graphics
            ' In points: Mono's printer graphics place and size text in 1/100 inch 100/72 too large
            ' and drop what then overflows its box. The hard margins are in 1/100 inch.
            g.PageUnit = GraphicsUnit.Point
            If OriginAtMargins = False Then g.TranslateTransform(-e.PageSettings.HardMarginX * 0.72F, -e.PageSettings.HardMarginY * 0.72F)
            GdiPainter.Paint(g, mReport.Pages(mNext), GraphicsUnit.Point)
            mNext += 1
            Dim last As Integer = mReport.Pages.Count
            If PrinterSettings.PrintRange = PrintRange.SomePages Then last = Math.Min(last, PrinterSettings.ToPage)
            e.HasMorePages = mNext < last
        End Sub
    End Class

    ''' <summary>Draws a rendered page on a System.Drawing surface (printer, preview), in 1/100 inch or in points.</summary>
    Friend Module GdiPainter
        Public Sub Paint(g As Graphics, page As RenderedPage, Optional unit As GraphicsUnit = GraphicsUnit.Display)
            Dim k As Single = If(unit = GraphicsUnit.Point, 72.0F, 100.0F) / 1440.0F
            g.PageUnit = unit
            For Each it As PageItem In page.Items
                Dim r As New RectangleF(it.Bounds.X * k, it.Bounds.Y * k, it.Bounds.Width * k, it.Bounds.Height * k)
                If it.BackColor.A > 0 Then
                    Using b As New SolidBrush(it.BackColor)
                        g.FillRectangle(b, r)
                    End Using
                End If
                If it.Image IsNot Nothing Then
                    Try
                        Using ms As New MemoryStream(it.Image), img As Image = Image.FromStream(ms)
                            g.DrawImage(img, FitImage(r, img.Width, img.Height))
                        End Using
                    Catch ex As ArgumentException
                    End Try
                End If
                Using pen As New Pen(it.ForeColor, 1.0F)
                    Select Case it.LineSlant
                        Case 1 : g.DrawLine(pen, r.Left, r.Top, r.Right, r.Bottom)
                        Case 2 : g.DrawLine(pen, r.Left, r.Bottom, r.Right, r.Top)
                    End Select
                    If it.Border Then g.DrawRectangle(pen, r.X, r.Y, r.Width, r.Height)
                End Using
                If Not String.IsNullOrEmpty(it.Text) Then
                    ' Printing, in world units: libgdiplus sizes a font in points by the screen's 96 dpi and
                    ' draws as many page units (9 points came out 12 points high, cut to their box).
                    Using b As New SolidBrush(it.ForeColor), sf As New StringFormat, f As New Font(it.Font.FontFamily, it.Font.SizeInPoints, it.Font.Style, If(unit = GraphicsUnit.Point, GraphicsUnit.World, GraphicsUnit.Point))
                        sf.Alignment = CType(it.Align Mod 3, StringAlignment)
                        sf.LineAlignment = CType(it.Align \ 3, StringAlignment)
                        If Not it.WordWrap Then sf.FormatFlags = StringFormatFlags.NoWrap
                        g.DrawString(it.Text, f, b, r, sf)
                    End Using
                End If
            Next
        End Sub

        Friend Function FitImage(r As RectangleF, w As Single, h As Single) As RectangleF
            If w <= 0 OrElse h <= 0 Then Return r
            Dim scale As Single = Math.Min(r.Width / w, r.Height / h)
            Return New RectangleF(r.X, r.Y, w * scale, h * scale)
        End Function
    End Module

    ''' <summary>The banded layout: header, groups, detail rows, footers, page header/footer, subreports.</summary>
    Friend Class ReportRenderer
        Implements IScriptContext

        Private ReadOnly mReport As C1Report
        Private mPages As List(Of RenderedPage)
        Private mPage As RenderedPage
        Private mY As Double
        Private mRow As Object
        Private mScope As List(Of Object) = New List(Of Object)
        Private mPageNumber As Integer
        Private mTotalPages As Integer
        Private mUsedPages As Boolean
        Private mBreakPending As Boolean
        Private mInPageBand As Boolean

        Public Sub New(report As C1Report)
            mReport = report
        End Sub

        Public Function Run() As List(Of RenderedPage)
            RunPass()
            If mUsedPages AndAlso mTotalPages <> mPages.Count Then
                mTotalPages = mPages.Count
                RunPass()
            End If
            Return mPages
        End Function

        Private ReadOnly Property BodyBottom As Double
            Get
                Dim pf As Section = mReport.Sections(4)
                Return mReport.PageHeight - mReport.MarginBottom - If(pf.Visible, pf.Height, 0)
            End Get
        End Property

        Private Sub RunPass()
            mPages = New List(Of RenderedPage)
            mPage = Nothing
            mBreakPending = False
            Dim rows As List(Of Object) = mReport.DataRows()
            Dim groups As List(Of ReportGroup) = mReport.Groups
            ' group sorting (stable)
            If groups.Any(Function(g) g.Sort <> 0) Then
                Dim ordered As IOrderedEnumerable(Of Object) = Nothing
                For Each g As ReportGroup In groups
                    Dim grp As ReportGroup = g
                    If grp.Sort = 0 Then Continue For
                    Dim key As Func(Of Object, Object) = Function(r) KeyOf(r, grp)
                    Dim cmp As IComparer(Of Object) = New ValueComparer
                    If ordered Is Nothing Then
                        ordered = If(grp.Sort = 2, rows.OrderByDescending(key, cmp), rows.OrderBy(key, cmp))
                    Else
                        ordered = If(grp.Sort = 2, ordered.ThenByDescending(key, cmp), ordered.ThenBy(key, cmp))
                    End If
                Next
                rows = ordered.ToList()
            End If
            mRow = If(rows.Count > 0, rows(0), Nothing)
            mScope = rows
            StartPage()
            PlaceSection(mReport.Sections(1), mRow, rows)
            Dim starts(groups.Count - 1) As Integer
            For i As Integer = 0 To rows.Count - 1
                Dim level As Integer = groups.Count
                If i = 0 Then
                    level = 0
                Else
                    For gi As Integer = 0 To groups.Count - 1
                        If Not Object.Equals(KeyOf(rows(i), groups(gi)), KeyOf(rows(i - 1), groups(gi))) Then level = gi : Exit For
                    Next
                    For gi As Integer = groups.Count - 1 To level Step -1
                        PlaceSection(mReport.Sections(6 + 2 * gi), rows(i - 1), rows.GetRange(starts(gi), i - starts(gi)))
                    Next
                End If
                For gi As Integer = level To groups.Count - 1
                    starts(gi) = i
                    Dim groupRows As List(Of Object) = rows.Skip(i).TakeWhile(Function(r) SameGroup(r, rows(i), groups, gi)).ToList()
                    PlaceSection(mReport.Sections(5 + 2 * gi), rows(i), groupRows)
                Next
                PlaceSection(mReport.Sections(0), rows(i), New List(Of Object) From {rows(i)})
            Next
            If rows.Count > 0 Then
                For gi As Integer = groups.Count - 1 To 0 Step -1
                    PlaceSection(mReport.Sections(6 + 2 * gi), rows(rows.Count - 1), rows.GetRange(starts(gi), rows.Count - starts(gi)))
                Next
            End If
            mRow = If(rows.Count > 0, rows(rows.Count - 1), Nothing)
            PlaceSection(mReport.Sections(2), mRow, rows)
            FinishPage()
        End Sub

        Private Function SameGroup(r As Object, first As Object, groups As List(Of ReportGroup), level As Integer) As Boolean
            For gi As Integer = 0 To level
                If Not Object.Equals(KeyOf(r, groups(gi)), KeyOf(first, groups(gi))) Then Return False
            Next
            Return True
        End Function

        Private Function KeyOf(row As Object, g As ReportGroup) As Object
            Dim saved As Object = mRow
            mRow = row
            Try
                Dim v As Object = ScriptEngine.Evaluate(g.GroupBy, Me)
                Return If(TypeOf v Is DBNull, Nothing, v)
            Finally
                mRow = saved
            End Try
        End Function

        Private Sub StartPage()
            mPage = New RenderedPage With {.WidthTwips = CSng(mReport.PageWidth), .HeightTwips = CSng(mReport.PageHeight)}
            mPages.Add(mPage)
            mPageNumber = mPages.Count
            mY = mReport.MarginTop
            ScriptEngine.Execute(mReport.OnPage, Me)
            mInPageBand = True
            PlaceSection(mReport.Sections(3), mRow, mScope)
            mInPageBand = False
        End Sub

        Private Sub FinishPage()
            Dim pf As Section = mReport.Sections(4)
            mY = mReport.PageHeight - mReport.MarginBottom - pf.Height
            mInPageBand = True
            PlaceSection(pf, mRow, mScope)
            mInPageBand = False
        End Sub

        Private Sub NewPage()
            FinishPage()
            StartPage()
        End Sub

        Private Sub PlaceSection(sec As Section, row As Object, scope As List(Of Object))
            mRow = row
            Dim savedScope As List(Of Object) = mScope
            mScope = scope
            Try
                ScriptEngine.Execute(sec.OnFormat, Me)
                If Not sec.Visible Then Return
                If Not mInPageBand Then
                    Dim bodyTop As Double = mReport.MarginTop + If(mReport.Sections(3).Visible, mReport.Sections(3).Height, 0)
                    If (mBreakPending OrElse (sec.ForcePageBreak And 1) <> 0) AndAlso mY > bodyTop Then NewPage()
                    mBreakPending = False
                End If
                ScriptEngine.Execute(sec.OnPrint, Me)
                Dim items As New List(Of PageItem)
                Dim height As Double = LayoutFields(mReport, sec, mReport.MarginLeft, 0, items)
                If Not mInPageBand AndAlso mY + height > BodyBottom AndAlso mY > mReport.MarginTop Then NewPage()
                For Each it As PageItem In items
                    it.Bounds.Offset(0, CSng(mY))
                    mPage.Items.Add(it)
                Next
                mY += height
                If Not mInPageBand AndAlso (sec.ForcePageBreak And 2) <> 0 Then mBreakPending = True
            Finally
                mScope = savedScope
            End Try
        End Sub

        ''' <summary>Lays out a section's fields at (x, y); returns the section's height (grown for subreports).</summary>
        Private Function LayoutFields(report As C1Report, sec As Section, x As Double, y As Double, items As List(Of PageItem)) As Double
            Dim height As Double = sec.Height
            If sec.BackColor.A > 0 Then items.Add(New PageItem With {.Bounds = New RectangleF(CSng(x), CSng(y), CSng(report.PageWidth - report.MarginLeft - report.MarginRight), CSng(sec.Height)), .BackColor = sec.BackColor})
            For Each f As Field In sec.Fields
                If Not f.Visible Then Continue For
                Dim r As New RectangleF(CSng(x + f.Left), CSng(y + f.Top), CSng(f.Width), CSng(f.Height))
                If f.Subreport IsNot Nothing Then
                    Dim filter As String = If(f.Text.Trim.Length = 0, "", ScriptEngine.ToText(ScriptEngine.Evaluate(f.Text, Me)))
                    Dim bandHeight As Double = LayoutSubreport(f.Subreport, filter, r.X, r.Y, items)
                    height = Math.Max(height, f.Top + bandHeight)
                    Continue For
                End If
                Dim it As New PageItem With {.Bounds = r, .Font = f.Font, .ForeColor = f.ForeColor, .BackColor = f.BackColor,
                                             .WordWrap = f.WordWrap, .Border = f.BorderStyle <> 0, .LineSlant = f.LineSlant}
                If f.Picture.Length > 0 Then
                    Dim found As Boolean
                    Dim pic As Object = GetName(f.Picture, found)
                    If TypeOf pic Is Byte() Then it.Image = DirectCast(pic, Byte())
                End If
                If f.LineSlant = 0 AndAlso (f.Width = 0 OrElse f.Height = 0) AndAlso (f.Width > 0 OrElse f.Height > 0) Then
                    it.LineSlant = 1 ' a field of no height or width draws a line
                End If
                Dim value As Object = If(f.Calculated, ScriptEngine.Evaluate(f.Text, Me), CObj(f.Text))
                If f.Calculated Then f.Value = value
                Dim text As String = If(f.Format.Length > 0, ScriptEngine.FormatValue(value, f.Format), ScriptEngine.ToText(value))
                it.Text = text
                it.Align = If(f.Align = 9, If(IsNumeric(value) AndAlso Not TypeOf value Is String, 2, 0), f.Align)
                If f.CanGrow AndAlso text.Length > 0 AndAlso f.Width > 0 Then
                    Using bmp As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(bmp)
                        g.PageUnit = GraphicsUnit.Point
                        Dim needed As Double = g.MeasureString(text, f.Font, CInt(f.Width / 20)).Height * 20
                        If needed > f.Height Then
                            it.Bounds.Height = CSng(needed)
                            height = Math.Max(height, f.Top + needed)
                        End If
                    End Using
                End If
                items.Add(it)
            Next
            Return height
        End Function

        ''' <summary>A subreport in a band: header, detail rows (filtered), footer, no pages of its own.</summary>
        Private Function LayoutSubreport(subreport As C1Report, filter As String, x As Double, y As Double, items As List(Of PageItem)) As Double
            Dim rows As List(Of Object) = C1Report.RowsOf(subreport.DataSource.Recordset, filter)
            If rows.Count = 0 Then Return 0
            Dim inner As New ReportRenderer(subreport) With {.mPageNumber = mPageNumber, .mTotalPages = mTotalPages}
            Dim top As Double = y
            inner.mScope = rows
            Dim bands As New List(Of Tuple(Of Section, Object, List(Of Object)))
            bands.Add(Tuple.Create(subreport.Sections(1), rows(0), rows))
            For Each r As Object In rows
                bands.Add(Tuple.Create(subreport.Sections(0), r, New List(Of Object) From {r}))
            Next
            bands.Add(Tuple.Create(subreport.Sections(2), rows(rows.Count - 1), rows))
            For Each b In bands
                inner.mRow = b.Item2
                inner.mScope = b.Item3
                ScriptEngine.Execute(b.Item1.OnFormat, inner)
                If Not b.Item1.Visible Then Continue For
                ScriptEngine.Execute(b.Item1.OnPrint, inner)
                y += inner.LayoutFields(subreport, b.Item1, x, y, items)
            Next
            mUsedPages = mUsedPages OrElse inner.mUsedPages
            Return y - top
        End Function

        ' ---------------- IScriptContext ----------------

        Public Function GetName(name As String, ByRef found As Boolean) As Object Implements IScriptContext.GetName
            found = True
            Dim drv As DataRowView = TryCast(mRow, DataRowView)
            If drv IsNot Nothing Then
                Dim cols As DataColumnCollection = drv.Row.Table.Columns
                If cols.Contains(name) Then
                    Dim v As Object = drv(name)
                    Return If(TypeOf v Is DBNull, Nothing, v)
                End If
            ElseIf mRow IsNot Nothing Then
                Dim p As PropertyDescriptor = TypeDescriptor.GetProperties(mRow).Find(name, True)
                If p IsNot Nothing Then Return p.GetValue(mRow)
            End If
            Dim f As Field = mReport.Fields.Find(name)
            If f IsNot Nothing Then Return If(f.Calculated, f.Value, CObj(f.Text))
            ' without a row (no data) every other name reads as empty
            If mRow Is Nothing Then Return Nothing
            found = False
            Return Nothing
        End Function

        Public Function GetMember(target As String, member As String) As Object Implements IScriptContext.GetMember
            Dim f As Field = mReport.Fields.Find(target)
            If f IsNot Nothing Then
                Select Case member.ToUpperInvariant()
                    Case "TEXT" : Return f.Text
                    Case "VISIBLE" : Return f.Visible
                    Case "VALUE" : Return If(f.Calculated, f.Value, CObj(f.Text))
                End Select
            End If
            Dim s As Section = mReport.Sections(target)
            If s IsNot Nothing AndAlso String.Equals(member, "Visible", StringComparison.OrdinalIgnoreCase) Then Return s.Visible
            Throw New ArgumentException("Unknown member " & target & "." & member)
        End Function

        Public Sub SetMember(target As String, member As String, value As Object) Implements IScriptContext.SetMember
            Dim f As Field = mReport.Fields.Find(target)
            If f IsNot Nothing Then
                Select Case member.ToUpperInvariant()
                    Case "TEXT"
                        f.Text = ScriptEngine.ToText(value)
                        Return
                    Case "VISIBLE"
                        f.Visible = ScriptEngine.ToBool(value)
                        Return
                    Case "VALUE"
                        ' the value is shown as literal text until the next script sets it
                        f.Calculated = False
                        f.Value = value
                        f.Text = ScriptEngine.ToText(value)
                        Return
                End Select
            End If
            Dim s As Section = mReport.Sections(target)
            If s IsNot Nothing AndAlso String.Equals(member, "Visible", StringComparison.OrdinalIgnoreCase) Then
                s.Visible = ScriptEngine.ToBool(value)
                Return
            End If
            Throw New ArgumentException("Unknown member " & target & "." & member)
        End Sub

        Public Function Aggregate(func As String, expression As String) As Object Implements IScriptContext.Aggregate
            Dim saved As Object = mRow
            Dim values As New List(Of Object)
            Try
                For Each r As Object In mScope
                    mRow = r
                    Dim v As Object = ScriptEngine.Evaluate(expression, Me)
                    If v IsNot Nothing Then values.Add(v)
                Next
            Finally
                mRow = saved
            End Try
            Select Case func
                Case "COUNT" : Return If(expression.Trim = "*", mScope.Count, values.Count)
                Case "SUM" : Return values.Sum(Function(v) Convert.ToDecimal(v))
                Case "AVG" : Return If(values.Count = 0, CObj(Nothing), values.Average(Function(v) Convert.ToDecimal(v)))
                Case "MIN" : Return If(values.Count = 0, Nothing, values.Min(Function(v) Convert.ToDecimal(v)))
                Case Else : Return If(values.Count = 0, Nothing, values.Max(Function(v) Convert.ToDecimal(v)))
            End Select
        End Function

        Public ReadOnly Property Page As Integer Implements IScriptContext.Page
            Get
                Return mPageNumber
            End Get
        End Property

        Public ReadOnly Property Pages As Integer Implements IScriptContext.Pages
            Get
                mUsedPages = True
                Return mTotalPages
            End Get
        End Property

        Private Class ValueComparer
            Implements IComparer(Of Object)
            Public Function Compare(x As Object, y As Object) As Integer Implements IComparer(Of Object).Compare
                If x Is Nothing Then Return If(y Is Nothing, 0, -1)
                If y Is Nothing Then Return 1
                If x.GetType() Is y.GetType() AndAlso TypeOf x Is IComparable Then Return DirectCast(x, IComparable).CompareTo(y)
                Return String.Compare(ScriptEngine.ToText(x), ScriptEngine.ToText(y), StringComparison.Ordinal)
            End Function
        End Class
    End Class

End Namespace

Namespace C1.C1Preview

    Public Class OutlineNodeCollection
        Private ReadOnly mNodes As New List(Of String)

        Public Sub Clear()
            mNodes.Clear()
        End Sub
    End Class

    Public Class PageCollection
        Private ReadOnly mReport As Global.C1.C1Report.C1Report

        Friend Sub New(report As Global.C1.C1Report.C1Report)
            mReport = report
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                mReport.EnsureRendered()
                Return mReport.Pages.Count
            End Get
        End Property
    End Class

    ''' <summary>The document a C1Report renders into: its pages, outline, printing.</summary>
    Public Class C1PrintDocument
        Inherits Component

        Private ReadOnly mReport As Global.C1.C1Report.C1Report

        Public ReadOnly Property Outlines As New OutlineNodeCollection
        Public ReadOnly Property Pages As PageCollection

        Friend Sub New(report As Global.C1.C1Report.C1Report)
            mReport = report
            Pages = New PageCollection(report)
        End Sub

        ''' <summary>Prints the rendered pages on the printer the settings name.</summary>
        Public Sub Print(settings As PrinterSettings, showProgress As Boolean)
            mReport.EnsureRendered()
            Dim doc As PrintDocument = mReport.Document
            If settings IsNot Nothing Then doc.PrinterSettings = settings
            ' The showProgress argument is ignored here, and the StandardPrintController never
            ' shows a progress dialog, unlike ComponentOne's Print, which shows one when
            ' showProgress is True.
            doc.PrintController = New StandardPrintController
            doc.Print()
        End Sub
    End Class

End Namespace

Namespace C1.C1Preview.Export

    ''' <summary>Writes a report's rendered pages to a PDF file.</summary>
    Public Class PdfExporter
        Public Property Document As Global.C1.C1Report.C1Report
        Public Property Preview As Boolean
        Public Property ShowOptions As Boolean

        ''' <summary>
        ''' ShowOptions is never read in this stub, so no export options dialog appears, whereas
        ''' ComponentOne's exporters show one when it is True.
        ''' </summary>
        Public Sub Export(fileName As String)
            Document.EnsureRendered()
            Global.C1.C1Report.PdfWriter.Write(Document.Pages, fileName)
            If Preview Then Process.Start(fileName)
        End Sub
    End Class

End Namespace
