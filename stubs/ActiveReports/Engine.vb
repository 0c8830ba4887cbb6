' Stand-in for the ActiveReports section report engine (a plain layout, not the maker's renderer):
' binds the text boxes to the data rows, works out group breaks and totals, raises the events the
' project handles and places the sections' controls on pages as text, lines and pictures.
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.SectionReportModel
Imports PdfSharp.Drawing

Namespace Global.GrapeCity.ActiveReports

    Friend Class ReportEngine
        Private ReadOnly mReport As SectionReport
        Private mRows As New List(Of DataRowView)
        Private mDoc As SectionDocument
        Private mPage As Page
        Private mY As Single
        Private mTop As Single, mBottom As Single, mLeft As Single
        Private mPageCount As String
        Private mRow As DataRowView
        Private mGroupRows As New Dictionary(Of String, List(Of DataRowView))
        Private ReadOnly mCross As New List(Of Tuple(Of CrossSectionLine, Single))
        Private Shared ReadOnly mMeasure As XGraphics = CreateMeasure()

        Friend Sub New(report As SectionReport)
            mReport = report
            mDoc = report.Document
        End Sub

        Private Shared Function CreateMeasure() As XGraphics
            StandInFontResolver.Install()
            Return XGraphics.CreateMeasureContext(New XSize(2000, 2000), XGraphicsUnit.Point, XPageDirection.Downwards)
        End Function

        Private Function Find(Of T As Section)() As T
            Return mReport.Sections.Items.OfType(Of T).FirstOrDefault
        End Function

        ''' <summary>
        ''' Raises ReportStart and DataInitialize once, then lays out twice: the first pass counts the
        ''' pages, the second, started from the same control state, has {PageCount} to give.
        ''' </summary>
        Friend Sub Run(asBand As Boolean)
            mReport.OnReportStart()
            mReport.OnDataInitialize()
            ' Only a DataView or a DataTable is read as data. Any other DataSource, such as a
            ' DataSet or a list of objects, leaves no rows here, although ActiveReports binds
            ' those too. With no rows, only the report, page header and page footer sections
            ' print.
            Dim view As DataView = TryCast(mReport.DataSource, DataView)
            If view Is Nothing AndAlso TypeOf mReport.DataSource Is DataTable Then view = DirectCast(mReport.DataSource, DataTable).DefaultView
            If view IsNot Nothing Then mRows = view.Cast(Of DataRowView).ToList
            Dim controls As List(Of ARControl) = mReport.Sections.Items.SelectMany(Function(s) s.Controls.Items).ToList
            If asBand Then
                Layout(True)
                Exit Sub
            End If
            controls.ForEach(Sub(c) c.SaveState())
            mPageCount = ""
            Layout(False)
            mPageCount = mDoc.Pages.Count.ToString
            controls.ForEach(Sub(c) c.RestoreState())
            Layout(False)
        End Sub

        Private Sub Layout(asBand As Boolean)
            mDoc.Pages.Clear()
            mPage = Nothing
            Dim ps As Global.GrapeCity.ActiveReports.Document.Section.PageSettings = mReport.PageSettings
            mTop = ps.Margins.Top
            mLeft = If(asBand, 0, ps.Margins.Left)
            mBottom = If(asBand, Single.MaxValue, ps.PaperHeight - ps.Margins.Bottom)
            Dim headers As List(Of GroupHeader) = mReport.Sections.Items.OfType(Of GroupHeader).ToList
            Dim footers As List(Of GroupFooter) = mReport.Sections.Items.OfType(Of GroupFooter).ToList
            footers.Reverse()
            Dim pf As PageFooter = If(asBand, Nothing, Find(Of PageFooter)())
            If pf IsNot Nothing Then mBottom -= pf.Height

            mRow = mRows.FirstOrDefault
            NewPage(asBand)
            Band(Find(Of ReportHeader)(), Nothing)
            Dim groupKeys(headers.Count - 1) As Object
            For i As Integer = 0 To mRows.Count - 1
                mRow = mRows(i)
                ' The outermost group whose value changed starts again, with the groups inside it.
                Dim start As Integer = headers.Count
                For g As Integer = 0 To headers.Count - 1
                    If i = 0 OrElse Not Equals(Value(mRows(i), headers(g).DataField), groupKeys(g)) Then start = g : Exit For
                Next
                For g As Integer = start To headers.Count - 1
                    groupKeys(g) = Value(mRows(i), headers(g).DataField)
                    mGroupRows(headers(g).Name) = GroupRows(i, headers.Take(g + 1).ToList)
                    Band(headers(g), mGroupRows(headers(g).Name))
                Next
                ' Detail.RepeatToFill is never read, so a page is not padded with empty detail
                ' bands the way ActiveReports pads it when that flag is set.
                Band(Find(Of Detail)(), Nothing)
                For g As Integer = headers.Count - 1 To 0 Step -1
                    Dim lastOfGroup As Boolean = i = mRows.Count - 1 OrElse headers.Take(g + 1).Any(Function(h) Not Equals(Value(mRows(i + 1), h.DataField), Value(mRows(i), h.DataField)))
                    If lastOfGroup AndAlso g < footers.Count Then
                        Band(footers(g), mGroupRows(headers(g).Name))
                        CloseCrossLines(mY, False)
                    End If
                Next
            Next
            Band(Find(Of ReportFooter)(), Nothing)
            FinishPage(asBand)
        End Sub

        ''' <summary>The rows from index i on that share the values of the given group fields.</summary>
        Private Function GroupRows(i As Integer, groups As List(Of GroupHeader)) As List(Of DataRowView)
            Dim list As New List(Of DataRowView)
            For j As Integer = i To mRows.Count - 1
                If groups.Any(Function(h) Not Equals(Value(mRows(j), h.DataField), Value(mRows(i), h.DataField))) Then Exit For
                list.Add(mRows(j))
            Next
            Return list
        End Function

        Private Shared Function Value(row As DataRowView, field As String) As Object
            If row Is Nothing OrElse String.IsNullOrEmpty(field) OrElse Not row.DataView.Table.Columns.Contains(field) Then Return Nothing
            Dim v As Object = row(field)
            Return If(IsDBNull(v), Nothing, v)
        End Function

        Private Sub NewPage(asBand As Boolean)
            Dim ps As Global.GrapeCity.ActiveReports.Document.Section.PageSettings = mReport.PageSettings
            mPage = New Page With {.Width = If(asBand, mReport.PrintWidth, ps.PaperWidth), .Height = ps.PaperHeight}
            mDoc.Pages.Add(mPage)
            mY = If(asBand, 0, mTop)
            If Not asBand Then Band(Find(Of PageHeader)(), Nothing)
            For i As Integer = 0 To mCross.Count - 1
                mCross(i) = Tuple.Create(mCross(i).Item1, mY)
            Next
        End Sub

        Private Sub FinishPage(asBand As Boolean)
            CloseCrossLines(If(asBand, mY, mBottom), True)
            If asBand Then
                mPage.Height = mY
                Exit Sub
            End If
            Dim pf As PageFooter = Find(Of PageFooter)()
            If pf IsNot Nothing Then
                mY = mBottom
                Band(pf, Nothing, True)
            End If
        End Sub

        ''' <summary>Draws the open cross-section lines down to y; at a group's end they stop, at a page's end they go on on the next page.</summary>
        Private Sub CloseCrossLines(y As Single, pageEnd As Boolean)
            For Each c In mCross
                ' CrossSectionLine.Bottom is not read. The line always ends at y, the bottom of
                ' the group footer or of the page body. In ActiveReports, the line ends Bottom
                ' inches into the footer section.
                mPage.Items.Add(New PageLine With {.X1 = mLeft + c.Item1.Left, .X2 = mLeft + c.Item1.Left, .Y1 = c.Item2 + c.Item1.Top, .Y2 = y,
                                                   .Color = c.Item1.LineColor, .Weight = c.Item1.LineWeight})
            Next
            If Not pageEnd Then mCross.Clear()
        End Sub

        ''' <summary>Binds, formats, measures and places one section at the current position.</summary>
        Private Sub Band(sec As Section, groupRows As List(Of DataRowView), Optional isPageFooter As Boolean = False)
            If sec Is Nothing Then Exit Sub
            Bind(sec, groupRows)
            sec.OnFormat()
            If Not sec.Visible Then Exit Sub
            Dim h As Single = sec.Height
            For Each c As ARControl In sec.Controls.Items
                Dim t As TextControlBase = TryCast(c, TextControlBase)
                If t Is Nothing OrElse Not t.Visible Then Continue For
                Dim st As TextStyle = TextStyle.Parse(mReport.StyleSheet, t.Style)
                Dim lines As String() = Wrap(If(t.Text, ""), st, t.Width - (t.Padding.Left + t.Padding.Right) / 72.0!)
                If TypeOf t Is SectionReportModel.TextBox AndAlso sec.CanGrow Then h = Math.Max(h, t.Top + lines.Length * st.LineHeight)
            Next
            If TypeOf sec Is GroupFooter AndAlso DirectCast(sec, GroupFooter).PrintAtBottom AndAlso mY + h <= mBottom Then mY = mBottom - h
            ' Section.KeepTogether is not read. A section that does not fit always moves whole to
            ' the next page, and grown text is never split across pages. ActiveReports splits such
            ' a section unless KeepTogether is set.
            If Not isPageFooter AndAlso TypeOf sec IsNot PageHeader AndAlso mY + h > mBottom AndAlso mY > mTop + 0.001! Then
                FinishPage(False)
                NewPage(False)
                Bind(sec, groupRows)
            End If
            sec.OnBeforePrint()
            Place(sec, mY)
            mY += h
        End Sub

        ''' <summary>Gives text boxes and labels with a DataField the current row's value, or the group's or report's total.</summary>
        Private Sub Bind(sec As Section, groupRows As List(Of DataRowView))
            Dim pageNo As String = mDoc.Pages.Count.ToString
            For Each c As ARControl In sec.Controls.Items
                If TypeOf c Is ReportInfo Then
                    Dim ri As ReportInfo = DirectCast(c, ReportInfo)
                    ri.Text = If(ri.FormatString, "").Replace("{PageNumber}", pageNo).Replace("{PageCount}", mPageCount)
                    Continue For
                End If
                Dim t As TextControlBase = TryCast(c, TextControlBase)
                If t Is Nothing OrElse String.IsNullOrEmpty(t.DataField) Then Continue For
                Dim tb As SectionReportModel.TextBox = TryCast(t, SectionReportModel.TextBox)
                Dim v As Object = Value(mRow, t.DataField)
                ' SummaryRunning is ignored, so a running group total shows the whole group's
                ' subtotal on every row. Every summary is a plain sum of the field, with no other
                ' summary function.
                If tb IsNot Nothing AndAlso tb.SummaryType <> SummaryType.None Then
                    Dim rows As IEnumerable(Of DataRowView) = mRows
                    If tb.SummaryType = SummaryType.SubTotal AndAlso Not String.IsNullOrEmpty(tb.SummaryGroup) AndAlso mGroupRows.ContainsKey(tb.SummaryGroup) Then rows = mGroupRows(tb.SummaryGroup)
                    v = rows.Sum(Function(r) If(Value(r, t.DataField) Is Nothing, 0D, CDec(Value(r, t.DataField))))
                End If
                t.Text = FormatValue(v, If(tb Is Nothing, Nothing, tb.OutputFormat), mReport.Culture)
            Next
        End Sub

        Friend Shared Function FormatValue(v As Object, fmt As String, culture As Globalization.CultureInfo) As String
            If v Is Nothing Then Return ""
            If Not String.IsNullOrEmpty(fmt) AndAlso TypeOf v Is IFormattable AndAlso TypeOf v IsNot String Then Return DirectCast(v, IFormattable).ToString(fmt, culture)
            Return Convert.ToString(v, culture)
        End Function

        ''' <summary>Adds the section's visible controls to the page, the section's top at y.</summary>
        Private Sub Place(sec As Section, y As Single)
            Dim x As Single = mLeft
            For Each c As ARControl In sec.Controls.Items
                If Not c.Visible Then Continue For
                Select Case True
                    Case TypeOf c Is TextControlBase
                        Dim t As TextControlBase = DirectCast(c, TextControlBase)
                        Dim st As TextStyle = TextStyle.Parse(mReport.StyleSheet, t.Style)
                        Dim lines As String() = Wrap(If(t.Text, ""), st, c.Width - (t.Padding.Left + t.Padding.Right) / 72.0!)
                        If lines.Length = 0 Then Continue For
                        mPage.Items.Add(New PageText With {.Lines = lines, .Style = st,
                            .X = x + c.Left + t.Padding.Left / 72.0!, .Y = y + c.Top + t.Padding.Top / 72.0!,
                            .W = c.Width - (t.Padding.Left + t.Padding.Right) / 72.0!, .H = c.Height})
                    ' Line.AnchorBottom is not read. A line keeps its designed end points when its
                    ' section grows, unlike ActiveReports, where an anchored line stretches to the
                    ' grown bottom.
                    Case TypeOf c Is SectionReportModel.Line
                        Dim l As SectionReportModel.Line = DirectCast(c, SectionReportModel.Line)
                        mPage.Items.Add(New PageLine With {.X1 = x + l.X1, .Y1 = y + l.Y1, .X2 = x + l.X2, .Y2 = y + l.Y2, .Color = l.LineColor, .Weight = l.LineWeight})
                    Case TypeOf c Is CrossSectionLine
                        mCross.Add(Tuple.Create(DirectCast(c, CrossSectionLine), y))
                    Case TypeOf c Is Picture
                        Dim p As Picture = DirectCast(c, Picture)
                        If p.Image IsNot Nothing Then mPage.Items.Add(New PageImage With {.Image = p.Image, .X = x + c.Left, .Y = y + c.Top, .W = c.Width, .H = c.Height, .Zoom = p.SizeMode = SizeModes.Zoom})
                    Case TypeOf c Is SubReport
                        Dim sr As SubReport = DirectCast(c, SubReport)
                        If sr.Report Is Nothing Then Continue For
                        For Each item As PageItem In sr.Report.RunAsBand.Items
                            mPage.Items.Add(item.Offset(x + sr.Left, y + sr.Top))
                        Next
                End Select
            Next
        End Sub

        ''' <summary>Breaks text into lines that fit the width (inches), at spaces and line breaks.</summary>
        Friend Shared Function Wrap(text As String, st As TextStyle, width As Single) As String()
            If text.Length = 0 Then Return New String() {}
            Dim result As New List(Of String)
            Dim font As XFont = st.XFont
            For Each para As String In text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(ChrW(10))
                If st.NoWrap Then result.Add(para) : Continue For
                Dim line As String = ""
                For Each word As String In para.Split(" "c)
                    Dim candidate As String = If(line.Length = 0, word, line & " " & word)
                    SyncLock mMeasure
                        If line.Length > 0 AndAlso mMeasure.MeasureString(candidate, font).Width / 72 > width Then
                            result.Add(line)
                            candidate = word
                        End If
                    End SyncLock
                    line = candidate
                Next
                result.Add(line)
            Next
            Return result.ToArray
        End Function
    End Class

    ''' <summary>The text style of a control: its CSS over the style sheet's "Normal" rule.</summary>
    Friend Class TextStyle
        Friend Family As String = "Arial"
        Friend Size As Single = 10
        Friend Bold As Boolean
        Friend Italic As Boolean
        Friend Align As String = "left"
        Friend Color As Color = Color.Black
        Friend NoWrap As Boolean

        Friend ReadOnly Property LineHeight As Single
            Get
                Return Size * 1.2! / 72
            End Get
        End Property

        Friend ReadOnly Property XFont As XFont
            Get
                Dim s As XFontStyleEx = If(Bold, XFontStyleEx.Bold, XFontStyleEx.Regular) Or If(Italic, XFontStyleEx.Italic, XFontStyleEx.Regular)
                Return New XFont(Family, Size, s)
            End Get
        End Property

        Friend Shared Function Parse(sheet As DDCssLib.StyleSheet, css As String) As TextStyle
            Dim st As New TextStyle
            Dim normal As DDCssLib.StyleSheetRule = sheet.Rules.FirstOrDefault(Function(r) r.Selector = "Normal")
            If normal IsNot Nothing Then st.Apply(normal.Css)
            st.Apply(css)
            Return st
        End Function

        Private Sub Apply(css As String)
            For Each decl As String In If(css, "").Split(";"c)
                Dim kv As String() = decl.Split(New Char() {":"c}, 2)
                If kv.Length < 2 Then Continue For
                Dim v As String = kv(1).Trim
                Select Case kv(0).Trim.ToLowerInvariant
                    Case "font-family" : Family = v.Trim("'"c, """"c)
                    Case "font-size" : Single.TryParse(v.Replace("pt", ""), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, Size)
                    Case "font-weight" : Bold = v.ToLowerInvariant = "bold"
                    Case "font-style" : Italic = v.ToLowerInvariant = "italic"
                    Case "text-align" : Align = v.ToLowerInvariant
                    Case "color" : Color = ColorTranslator.FromHtml(v)
                    Case "white-space" : NoWrap = v.ToLowerInvariant = "nowrap"
                End Select
            Next
        End Sub
    End Class

End Namespace
