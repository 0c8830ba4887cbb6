Imports C1.C1Excel
Imports C1.C1Report
Imports C1.Win.C1Command
Imports C1.Win.C1Input
Imports C1.Win.C1List
Imports NPOI.XSSF.UserModel
Imports PdfSharp.Pdf.IO

''' <summary>
''' The ComponentOne stand-ins other than the grid: the report (statements, reminder letters, orders),
''' the spreadsheet import, the combo, the docking tab and the input boxes.
''' </summary>
Public Class C1OtherTests

    ' A statement-like definition: one page per account (group with a page break), lines in the
    ' detail, a total in the group footer, a translated label, and a subreport linked by account.
    Private Const Definition As String =
        "<Reports>" &
        "<Report><Name>Statement</Name>" &
        "<Groups><Group><Name>Acc</Name><GroupBy>ACC_NO</GroupBy><Sort>1</Sort></Group></Groups>" &
        "<Sections>" &
        "<Section><Name>Detail</Name><Type>0</Type><Height>300</Height></Section>" &
        "<Section><Name>Header</Name><Type>1</Type><Height>0</Height></Section>" &
        "<Section><Name>AccHeader</Name><Type>5</Type><Height>600</Height><ForcePageBreak>1</ForcePageBreak>" &
        "<OnPrint>lblTitle.Text = Replace(lblTitle.Text,""[%litStatement%]"",""Kontoauszug"")</OnPrint></Section>" &
        "<Section><Name>AccFooter</Name><Type>6</Type><Height>300</Height></Section>" &
        "</Sections>" &
        "<Fields>" &
        "<Field><Name>lblTitle</Name><Section>5</Section><Text>[%litStatement%] </Text><Left>0</Left><Top>0</Top><Width>3000</Width><Height>300</Height></Field>" &
        "<Field><Name>srptTotals</Name><Section>5</Section><Text>""ACC_NO = '"" &amp; ACC_NO &amp; ""'""</Text><Subreport>Totals</Subreport><Left>4000</Left><Top>0</Top><Width>3000</Width><Height>300</Height></Field>" &
        "<Field><Name>fAmount</Name><Section>0</Section><Text>AMOUNT</Text><Calculated>-1</Calculated><Format>#,##0.00</Format><Left>0</Left><Top>0</Top><Width>2000</Width><Height>300</Height></Field>" &
        "<Field><Name>fTotal</Name><Section>6</Section><Text>Sum(AMOUNT)</Text><Calculated>-1</Calculated><Left>0</Left><Top>0</Top><Width>2000</Width><Height>300</Height></Field>" &
        "</Fields></Report>" &
        "<Report><Name>Totals</Name><Sections><Section><Name>Detail</Name><Type>0</Type><Height>300</Height></Section></Sections>" &
        "<Fields><Field><Name>fCur</Name><Section>0</Section><Text>CURRENCY &amp; "" "" &amp; TOTAL</Text><Calculated>-1</Calculated><Width>2000</Width><Height>300</Height></Field></Fields></Report>" &
        "</Reports>"

    Private Shared Function Table(columns As String, ParamArray rows As Object()()) As DataTable
        Dim t As New DataTable
        For Each c As String In columns.Split(","c)
            t.Columns.Add(c)
        Next
        For Each r As Object() In rows
            t.Rows.Add(r)
        Next
        Return t
    End Function

    Private Shared Function LoadStatement() As C1Report
        Dim report As New C1Report
        Dim doc As New Xml.XmlDocument
        doc.LoadXml(Definition)
        report.Load(doc, "Statement")
        Dim body As New DataTable
        body.Columns.Add("ACC_NO")
        body.Columns.Add("AMOUNT", GetType(Decimal))
        body.Rows.Add("2", 5D)
        body.Rows.Add("1", 10.5D)
        body.Rows.Add("1", 2D)
        report.DataSource.Recordset = body.DefaultView
        report.Fields("srptTotals").Subreport.DataSource.Recordset = Table("ACC_NO,CURRENCY,TOTAL", {"1", "EUR", "12.50"}, {"2", "GBP", "5.00"}).DefaultView
        Return report
    End Function

    <Fact>
    Public Sub Report_GroupsPageBreaksTotalsAndScriptsReachThePdf()
        Dim report As C1Report = LoadStatement()
        ' The filter narrows the statement to one account, as GenerateReport does with strWhere.
        DirectCast(report.DataSource.Recordset, DataView).RowFilter = "ACC_NO = '1'"
        Dim file As String = Path.GetTempFileName()
        Try
            report.RenderToFile(file, FileFormatEnum.PDF)
            Assert.Equal(1, report.C1Document.Pages.Count)
            Assert.Equal(12.5D, CDec(report.Fields("fTotal").Value))
            Assert.Equal("Kontoauszug ", report.Fields("lblTitle").Text)
            Assert.Equal("EUR 12.50", report.Fields("srptTotals").Subreport.Fields("fCur").Value)
            Using pdf = PdfReader.Open(file, PdfDocumentOpenMode.Import)
                Assert.Equal(1, pdf.PageCount)
            End Using

            ' All accounts: one page each, and the subreport shows the current account's total.
            DirectCast(report.DataSource.Recordset, DataView).RowFilter = ""
            report.RenderToFile(file, FileFormatEnum.PDF)
            Assert.Equal(2, report.C1Document.Pages.Count)
            Assert.Equal("GBP 5.00", report.Fields("srptTotals").Subreport.Fields("fCur").Value)
            Assert.Equal(5D, CDec(report.Fields("fTotal").Value))
            Using pdf = PdfReader.Open(file, PdfDocumentOpenMode.Import)
                Assert.Equal(2, pdf.PageCount)
            End Using
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub Report_UnknownReportNameAndBadExpressionFail()
        Dim doc As New Xml.XmlDocument
        doc.LoadXml(Definition)
        Assert.Throws(Of ArgumentException)(Sub() Call New C1Report().Load(doc, "Debtor Statement"))
        Dim report As C1Report = LoadStatement()
        report.Fields("fAmount").Text = "NO_SUCH_COLUMN"
        Assert.Throws(Of ArgumentException)(Sub() report.Render())
    End Sub

    <Fact>
    Public Sub Excel_LoadReadsSheetsAndCellsAndEmptyBeyondTheUsedRange()
        Dim file As String = Path.ChangeExtension(Path.GetTempFileName(), ".xlsx")
        Try
            Using wb As New XSSFWorkbook
                Dim sh = wb.CreateSheet("Invoices")
                sh.CreateRow(0).CreateCell(0).SetCellValue("ACCOUNT")
                sh.GetRow(0).CreateCell(1).SetCellValue("AMOUNT")
                sh.CreateRow(1).CreateCell(0).SetCellValue("1000001")
                sh.GetRow(1).CreateCell(1).SetCellValue(12.5)
                wb.CreateSheet("Empty")
                Using fs As New FileStream(file, FileMode.Create)
                    wb.Write(fs)
                End Using
            End Using
            Dim book As New C1XLBook
            book.Load(file)
            Dim names As New List(Of String)
            For Each s As XLSheet In book.Sheets
                names.Add(s.Name)
            Next
            Assert.Equal({"Invoices", "Empty"}, names.ToArray())
            Dim sheet As XLSheet = book.Sheets(0)
            Assert.Equal(2, sheet.Rows.Count)
            Assert.Equal(2, sheet.Columns.Count)
            Assert.Equal("ACCOUNT", sheet(0, 0).Value)
            Assert.Equal(12.5, sheet(1, 1).Value)
            ' The import loops run to Rows.Count and Columns.Count inclusive.
            Assert.Null(sheet(sheet.Rows.Count, 0).Value)
            Assert.Null(sheet(0, sheet.Columns.Count).Value)
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub Combo_BindsSelectsByValueSortsAndGivesCellTexts()
        Using f As New Form
            Dim cbo As New C1Combo With {.ComboStyle = ComboStyleEnum.DropdownList}
            f.Controls.Add(cbo)
            f.CreateControl()
            cbo.DataSource = Table("CODE,NAME", {"B", "Beta"}, {"A", "Alpha"}, {"C", "Gamma"})
            cbo.DisplayMember = "NAME"
            cbo.ValueMember = "CODE"
            Assert.Equal(3, cbo.ListCount)
            cbo.Sort(0, SortDirEnum.Ascending)
            Assert.Equal("A", cbo.Columns("CODE").CellText(0))
            cbo.SelectedValue = "C"
            Assert.Equal(2, cbo.SelectedIndex)
            Assert.Equal("Gamma", cbo.Text)
            Assert.Equal("Gamma", cbo.Columns("NAME").Value)
            Assert.Equal("Beta", cbo.GetItemText(1, 1))
            cbo.Splits(0).DisplayColumns("CODE").Visible = False
            cbo.Splits(0).DisplayColumns("NAME").AutoSize()
            Assert.True(cbo.Splits(0).DisplayColumns("NAME").Width > 0)
        End Using
    End Sub

    <Fact>
    Public Sub DockingTab_ChangingCanRefuseHiddenTabsAndClosingMoveTheSelection()
        Using f As New Form
            Dim tab As New C1DockingTab
            f.Controls.Add(tab)
            Dim pages = {New C1DockingTabPage With {.Text = "A"}, New C1DockingTabPage With {.Text = "B"}, New C1DockingTabPage With {.Text = "C"}}
            For Each p In pages
                tab.TabPages.Add(p)
            Next
            Assert.Equal(0, tab.SelectedIndex)
            Dim refuse As Boolean = True
            AddHandler tab.SelectedIndexChanging, Sub(s, e) e.Cancel = refuse AndAlso e.NewIndex = 1
            tab.SelectedIndex = 1
            Assert.Equal(0, tab.SelectedIndex)
            refuse = False
            tab.SelectedIndex = 1
            Assert.Same(pages(1), tab.SelectedTab)

            ' Hiding the selected page keeps its index but selects the next visible one.
            pages(1).TabVisible = False
            Assert.Equal(2, tab.SelectedIndex)
            Assert.Equal(3, tab.TabPages.Count)

            Dim closed As C1DockingTabPage = Nothing
            AddHandler tab.TabPageClosing, Sub(s, e) e.Cancel = e.TabPage Is pages(0)
            AddHandler tab.TabPageClosed, Sub(s, e) closed = e.TabPage
            tab.Close(pages(0))
            Assert.Equal(3, tab.TabPages.Count)
            tab.Close(pages(2))
            Assert.Same(pages(2), closed)
            Assert.Equal(2, tab.TabPages.Count)
            Assert.Same(pages(0), tab.SelectedTab)
        End Using
    End Sub

    <Fact>
    Public Sub InputBoxes_ParseTypedTextIntoValueAndKeepTheOldValueOnBadText()
        Dim num As New C1NumericEdit
        num.Text = "12.5"
        num.UpdateValueWithCurrentText()
        Assert.Equal(12.5D, num.Value)
        num.Text = "abc"
        num.UpdateValueWithCurrentText()
        Assert.Equal(12.5D, num.Value)

        Dim dat As New C1DateEdit
        Assert.True(dat.ValueIsDbNull)
        dat.Value = New Date(2024, 2, 29)
        Assert.False(dat.ValueIsDbNull)
        dat.Text = ""
        dat.UpdateValueWithCurrentText()
        Assert.True(dat.ValueIsDbNull)
    End Sub

End Class
