Imports ICSharpCode.SharpZipLib.Zip
Imports LanriTra
Imports SP = PdfSharp.Pdf

''' <summary>
''' Sales invoicing: the zip and ZUGFeRD members of the interface, the sales-invoice interface
''' (SINVIF) and the invoicing screens (BSINVH), started through the host stand-in as the program
''' does. Needs the database stand-in (stubs/Database/start-db.sh) and its seeded company 001.
''' </summary>
<Collection("gApp")>
Public Class SalesInvoicingTests

    Private Shared Function StartApps(host As FMAClient.frmFMAClient) As FMAClient_Interface
        Dim apps As New FMAClient_Interface
        apps.Initialise(New FMAClient.clsFMACApp(host))
        Return apps
    End Function

    ''' <summary>Job 6: every file of the folder goes into the zip, AES-256 with a password, plain without.</summary>
    <Theory>
    <InlineData("s3cret")>
    <InlineData("")>
    Public Sub ZipFileCreateZipsEveryFileOfTheFolder(password As String)
        Dim folder As String = Path.Combine(Path.GetTempPath, "si_zip_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "a.txt"), "first")
        File.WriteAllText(Path.Combine(folder, "b.csv"), "1;2;3")
        Dim zipPath As String = folder & ".zip"
        Dim host = StartHost()
        Try
            StartApps(host).ZipFileCreate(folder, zipPath, password)

            Using z As New ZipFile(zipPath)
                z.Password = password
                Assert.Equal(2L, z.Count)
                Dim e As ZipEntry = z.GetEntry("b.csv")
                Assert.Equal(password.Length > 0, e.IsCrypted)
                If password.Length > 0 Then Assert.Equal(256, e.AESKeySize)
                Using rd As New StreamReader(z.GetInputStream(e))
                    Assert.Equal("1;2;3", rd.ReadToEnd)
                End Using
            End Using
        Finally
            CloseHost(host)
            Directory.Delete(folder, True)
            File.Delete(zipPath)
        End Try
    End Sub

    Private Shared Sub DeleteIOPOrder()
        For Each table As String In {"ORDERS", "ORDER_SUB", "ORDER_SUB_LINES", "ORDER_SUB_VAT", "PRODUCTS"}
            modDatabase.ExecuteSQL("DELETE FROM IOP." & table & " WHERE COMPANY = '001'")
        Next
        modDatabase.ExecuteSQL("DELETE FROM EUROBS.ESPG01 WHERE G01_DBKEY = '001123456700'")
    End Sub

    ''' <summary>Job 9: an IOP order invoice PDF becomes PDF/A-3B with its Factur-X XML attached.</summary>
    <Fact>
    Public Sub AddZUGFeRDAttachmentIOPAttachesTheOrdersFacturXXml()
        Dim pdfPath As String = Path.GetTempFileName
        Using doc As New SP.PdfDocument
            doc.AddPage()
            doc.Save(pdfPath)
        End Using
        Dim host = StartHost()
        Try
            Dim apps = StartApps(host)
            DeleteIOPOrder()
            modDatabase.ExecuteSQL("INSERT INTO EUROBS.ESPG01 (G01_DBKEY, ACCOUNT_NAME, NAME_ADDRESS, POSTCODE, COUNTRY, STATUS, CURRENCY_CODE) VALUES ('001123456700', 'Kunde GmbH', 'Kunde GmbH', '10115', 'DE', ' ', '00')")
            modDatabase.ExecuteSQL("INSERT INTO IOP.ORDERS (COMPANY, ORDER_NUMBER, ACCOUNT, COUNTRY_CODE, INVOICE_ADDRESS, LANGUAGE_ID, ORDERED_BY, PO_REF, VAT_REG_NO) VALUES ('001', '00004711', '1234567', 'DE', 'Kunde GmbH' || CHR(13) || CHR(10) || 'Hauptstr. 1' || CHR(13) || CHR(10) || '10115 Berlin', 0, 'U1', 'PO-1', 'DE123456789')")
            modDatabase.ExecuteSQL("INSERT INTO IOP.ORDER_SUB (COMPANY, ORDER_NUMBER, ORDER_SUB_ID, INVOICE_NUMBER, INVOICE_DATE, DUE_DATE, INVOICE_TYPE, CURRENCY, INVOICE_NET, INVOICE_TOTAL, VAT, FREIGHT_COST, ORDER_SUB_STATUS, DELIVERY_ADDRESS) SELECT '001', '00004711', 2, 'IOP-4711', DATE '2020-08-17', DATE '2020-09-16', '1', 'EUR', 100, 120, 20, 0, 1, INVOICE_ADDRESS FROM IOP.ORDERS WHERE ORDER_NUMBER = '00004711'")
            modDatabase.ExecuteSQL("INSERT INTO IOP.ORDER_SUB_LINES (COMPANY, ORDER_NUMBER, ORDER_SUB_ID, PRODUCT_CODE, QUANTITY, UNIT_PRICE, LINE_VALUE, DISCOUNT, VAT_RATE) VALUES ('001', '00004711', 2, 'P1', 2, 50, 100, 0, 20)")
            modDatabase.ExecuteSQL("INSERT INTO IOP.ORDER_SUB_VAT (COMPANY, ORDER_NUMBER, ORDER_SUB_ID, VAT_RATE, NET_AMOUNT, VAT_AMOUNT) VALUES ('001', '00004711', 2, 20, 100, 20)")
            modDatabase.ExecuteSQL("INSERT INTO IOP.PRODUCTS (COMPANY, PRODUCT_CODE, PRODUCT_NAME, PRODUCT_DESC, ISSUE_UNIT_ID) VALUES ('001', 'P1', 'Widget', 'Blue widget', 1)")

            Assert.True(apps.AddZUGFeRDAttachment_IOP("0010000471102", pdfPath))

            Using pdf As SP.PdfDocument = SP.IO.PdfReader.Open(pdfPath, SP.IO.PdfDocumentOpenMode.Import)
                Dim catalog As SP.Advanced.PdfCatalog = pdf.Internals.Catalog
                Dim spec As SP.PdfDictionary = DirectCast(DirectCast(catalog.Elements.GetArray("/AF").Elements(0), SP.Advanced.PdfReference).Value, SP.PdfDictionary)
                Assert.Equal("factur-x.xml", spec.Elements.GetString("/UF"))
                Dim xml As String = Text.Encoding.UTF8.GetString(spec.Elements.GetDictionary("/EF").Elements.GetDictionary("/F").Stream.UnfilteredValue)
                Assert.Contains(">IOP-4711<", xml)
                Assert.Contains("Widget", xml)
                Assert.Contains("<ram:Name>Stand-in Company Ltd</ram:Name>", xml)
                Dim xmp As String = Text.Encoding.UTF8.GetString(catalog.Elements.GetDictionary("/Metadata").Stream.UnfilteredValue)
                Assert.Contains("<pdfaid:part>3</pdfaid:part><pdfaid:conformance>B</pdfaid:conformance>", xmp)
            End Using
        Finally
            DeleteIOPOrder()
            CloseHost(host)
            File.Delete(pdfPath)
        End Try
    End Sub

    ''' <summary>A staged invoice for customer 1234567 of one line (net 100, VAT 20) posted to nominal 0400000 (seeded).</summary>
    Private Shared Sub StageInvoice(invoiceAmount As Decimal)
        DeleteStagedInvoice()
        modDatabase.ExecuteSQL("INSERT INTO EUROBS.ESPG01 (G01_DBKEY, ACCOUNT_NAME, NAME_ADDRESS, POSTCODE, COUNTRY, STATUS, CURRENCY_CODE, TAX_TYPE) VALUES ('001123456700', 'Customer Ltd', 'Customer Ltd:1 Main Street:London', 'EC1 1AA', 'GB', '1', '00', 'V1')")
        modDatabase.ExecuteSQL("INSERT INTO FMAIF.SALES_INVOICES (INVOICE_ID, COMPANY, VOUCHER_GROUP, VOUCHER_DATE, BOOK_DATE, ACCOUNT, VAT_CODE, VAT_RATE, CURRENCY_CODE, CURRENCY_CONV_RATE, INVOICE_AMOUNT, BOOK_TEXT, IMPORTED_BY, STATUS, CUSTOMER_REFERENCE) VALUES (9001, '001', 'RL', DATE '" & Date.Today.ToString("yyyy-MM-dd") & "', DATE '" & Date.Today.ToString("yyyy-MM-dd") & "', '1234567', 'V1', 20, 'EUR', 1, " & invoiceAmount.ToString(Globalization.CultureInfo.InvariantCulture) & ", 'Consulting', 'TST', 0, 'PO-77')")
        modDatabase.ExecuteSQL("INSERT INTO FMAIF.SALES_INVOICE_LINES (INVOICE_ID, INVOICE_LINE_ID, NARRATIVE, AMOUNT_NET_ACTUAL, AMOUNT_VAT_ACTUAL, AMOUNT_GROSS_ACTUAL, VAT_CODE, VAT_RATE, STATUS) VALUES (9001, 1, 'Consulting services December', 100, 20, 120, 'V1', 20, 0)")
        modDatabase.ExecuteSQL("INSERT INTO FMAIF.SALES_INVOICE_POSTINGS (INVOICE_ID, INVOICE_LINE_ID, INVOICE_POSTING_ID, ACCOUNT, AMOUNT_NET_ACTUAL, AMOUNT_VAT_ACTUAL, BOOK_TEXT, STATUS) VALUES (9001, 1, 1, '0400000', 100, 20, 'Consulting', 0)")
    End Sub

    Private Shared Sub DeleteStagedInvoice()
        For Each table As String In {"SALES_INVOICE_POSTINGS", "SALES_INVOICE_LINES", "SALES_INVOICES"}
            modDatabase.ExecuteSQL("DELETE FROM FMAIF." & table & " WHERE INVOICE_ID = 9001")
        Next
        modDatabase.ExecuteSQL("DELETE FROM EUROBS.ESPG01 WHERE G01_DBKEY = '001123456700'")
        modDatabase.ExecuteSQL("DELETE FROM FMA_INV.INVOICE_LINES WHERE INVOICE_ID IN (SELECT INVOICE_ID FROM FMA_INV.INVOICES WHERE COMPANY = '001' AND ACCOUNT = '1234567')")
        modDatabase.ExecuteSQL("DELETE FROM FMA_INV.INVOICES WHERE COMPANY = '001' AND ACCOUNT = '1234567'")
    End Sub

    ''' <summary>The text a PDF's pages show (PDFsharp writes Latin text as literal strings).</summary>
    Private Shared Function PdfText(pdf As Byte()) As String
        Using doc As SP.PdfDocument = SP.IO.PdfReader.Open(New MemoryStream(pdf), SP.IO.PdfDocumentOpenMode.Import)
            Dim content As String = String.Concat(doc.Pages.Cast(Of SP.PdfPage).SelectMany(Function(p) p.Contents.Elements.OfType(Of SP.Advanced.PdfReference)).Select(
                Function(r) Text.Encoding.GetEncoding(1252).GetString(DirectCast(r.Value, SP.PdfDictionary).Stream.UnfilteredValue)))
            Return String.Join(vbLf, Text.RegularExpressions.Regex.Matches(content, "\(((?:\\.|[^\\)])*)\)\s*Tj").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Groups(1).Value))
        End Using
    End Function

    ''' <summary>Job 15: SINVIF imports the staged invoice into FMA (invoice, posting transfer, voucher
    ''' number), empties the staging tables and, with "1", prints the invoice on the printer the print
    ''' dialog offers (the PDF queue of stubs/Printer, whose PDF lands in ~/PDF); the document carries its
    ''' narrative under worded labels.</summary>
    <Fact>
    Public Sub SinvifImportsTheStagedInvoiceAndItsDocumentShowsTheNarrative()
        Dim printedSince As Date = Now.AddSeconds(-1)
        Dim host = StartHost()
        Try
            host.SendCode("EVENTLOG")
            StageInvoice(100)

            AnswerNextPrintDialog()
            Assert.Equal("1", host.SendCode("SINVIF   1   756"))

            Assert.Equal("0", modDatabase.GetField("SELECT COUNT(*) FROM FMAIF.SALES_INVOICES WHERE INVOICE_ID = 9001"))
            Dim inv As DataView = modDatabase.GetView("SELECT INVOICE_ID, VOUCHER_GROUP, VOUCHER_NUMBER, ACCOUNT_NAME, CUSTOMER_REFERENCE FROM FMA_INV.INVOICES WHERE COMPANY = '001' AND ACCOUNT = '1234567'")
            Assert.Equal(1, inv.Count)
            Assert.Equal("RL", CStr(inv(0)("VOUCHER_GROUP")).Trim)
            Assert.Equal(6, CStr(inv(0)("VOUCHER_NUMBER")).Trim.Length)
            Assert.Equal("Customer Ltd", CStr(inv(0)("ACCOUNT_NAME")).Trim)
            Assert.Equal("1", modDatabase.GetField("SELECT COUNT(*) FROM FMAIF.TRANS_INV_HEADER WHERE INVOICE_ID = " & inv(0)("INVOICE_ID").ToString))

            Dim text As String = PdfText(InvoicePdf(CInt(inv(0)("INVOICE_ID"))))
            Assert.Contains("Consulting services December", text)
            Assert.Contains("Subtotal Net", text)
            Assert.DoesNotContain("Inv Doc", text)

            ' The queue writes the printed invoice as a one-page PDF.
            Dim printed As String = QueuedPdf(printedSince)
            Assert.NotNull(printed)
            File.Delete(printed)
        Finally
            DeleteStagedInvoice()
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>Job 16: an invoice whose lines do not add up to its amount is rejected (210) and the
    ''' corrections screen opens with it, its postings open for correction.</summary>
    <Fact>
    Public Sub SinvifRejectsAnInvoiceWhoseLinesDoNotMatchItsAmountAndOpensTheCorrections()
        Dim host = StartHost()
        Try
            host.SendCode("EVENTLOG")
            StageInvoice(120)

            host.SendCode("SINVIF   N")

            Assert.Equal("210", modDatabase.GetField("SELECT STATUS FROM FMAIF.SALES_INVOICES WHERE INVOICE_ID = 9001"))
            Assert.Equal("0", modDatabase.GetField("SELECT COUNT(*) FROM FMA_INV.INVOICES WHERE COMPANY = '001' AND ACCOUNT = '1234567'"))
            Dim corrections = WaitFor(Of ucSalesInvoiceIFCorrections)()
            Assert.NotNull(corrections)
            Assert.Equal(2, corrections.c1fgInvoices.Rows.Count)
            Assert.Equal("1234567", CStr(corrections.c1fgInvoices(1, "ACCOUNT")).Trim)
            ' A posting's account opens for correction (the postings table has no deferred-revenue column here).
            Dim postings = corrections.c1fgPostings
            Assert.True(postings.StartEditing(postings.Rows.Fixed, postings.Cols("ACCOUNT").Index))
            postings.FinishEditing(True)
        Finally
            DeleteStagedInvoice()
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>Job 17: SINVIF S's checks below its file dialog (the dialog and the import are tried by
    ''' hand): the seeded debtor and income account are found and active, an unknown account is
    ''' refused, and the numeric tax type has its usage.</summary>
    <Fact>
    Public Sub SinvifSpreadsheetTakesTheSeededDebtorIncomeAccountAndTaxType()
        Dim host = StartHost()
        Try
            host.SendCode("EVENTLOG")
            Dim account As New clsColumnInfo("001", "ACCOUNT", clsColumnInfo.FieldTypes.ftZENVIVIAAccount, "SALES_INVOICE_POSTINGS", True, 8, True)
            Dim ex As clsColumnInfo.ValidationExceptions
            Assert.True(account.ValueIsValid("2000070", ex))
            Assert.True(account.ValueIsValid("0400000", ex))
            Assert.False(account.ValueIsValid("2999999", ex))
            Assert.Equal(clsColumnInfo.ValidationExceptions.veZENVIVIAAccountNotFound, ex)
            Assert.Equal(TaxUsage.tuInland, GetVATUsage("001", "01"))
        Finally
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>Types a value into a grid cell through the cell's editor, as the user does.</summary>
    Private Shared Sub EnterCell(grid As C1.Win.C1FlexGrid.C1FlexGrid, row As Integer, col As String, text As String)
        Assert.True(grid.StartEditing(row, grid.Cols(col).Index))
        grid.Editor.Text = text
        Assert.True(grid.FinishEditing())
    End Sub

    Private Shared Sub DeleteNewInvoices()
        For Each table As String In {"TRANS_INV_TOTALS", "TRANS_INV_DETAIL", "TRANS_INV_HEADER", "INVOICE_LINES"}
            modDatabase.ExecuteSQL("DELETE FROM " & If(table = "INVOICE_LINES", "FMA_INV.", "FMAIF.") & table & " WHERE INVOICE_ID IN (SELECT INVOICE_ID FROM FMA_INV.INVOICES WHERE COMPANY = '001' AND ACCOUNT = '2000070')")
        Next
        modDatabase.ExecuteSQL("DELETE FROM FMA_INV.INVOICES WHERE COMPANY = '001' AND ACCOUNT = '2000070'")
    End Sub

    ''' <summary>Job 33: BSINVH with "1" opens a new invoice for the voucher group and dates given, in
    ''' the group's currency; an invoice of two lines entered on it is posted in that currency with the
    ''' standard rate's VAT (20 %), and its document is printed (on the PDF queue of stubs/Printer) and
    ''' saved as PDF in Create Documents.</summary>
    <Fact>
    Public Sub BsinvhOneOpensANewInvoiceForTheVoucherGroupAndDates()
        Dim printedSince As Date = Now.AddSeconds(-1)
        Dim host = StartHost()
        Try
            host.SendCode("BSINVH  1RL2020081720200817")
            Dim frm = WaitFor(Of frmSalesInvNewInvoice)()
            DeleteNewInvoices()
            Assert.NotNull(frm)
            Assert.Equal("RL", frm.lblHdrVoucherGroup.Text)
            Assert.Equal(Format(New Date(2020, 8, 17), GetUIDateFormatstr), frm.lblHdrVoucherDate.Text)
            Assert.Equal("EUR", frm.tjcboCurrency.SelectedValue)

            frm.tjtxtCustomer.Text = "2000070"
            frm.btnNext.PerformClick()
            EnterCell(frm.fgData, 1, "NARRATIVE", "Consulting services")
            EnterCell(frm.fgData, 1, "AMOUNT_NET", "100")
            EnterCell(frm.fgData, 2, "NARRATIVE", "Travel expenses")
            EnterCell(frm.fgData, 2, "AMOUNT_NET", "50.5")
            frm.c1tabInvoice.SelectedIndex = 3    ' the draft document, then on to the postings
            frm.btnNext.PerformClick()
            For row As Integer = frm.fgPosting.Rows.Fixed To frm.fgPosting.Rows.Count - 1
                EnterCell(frm.fgPosting, row, "CONTRA_ACCOUNT", "0400000")
            Next
            frm.tjtxtPosBookText.Text = "Consulting"
            frm.btnNext.PerformClick()

            Dim inv As DataView = modDatabase.GetView("SELECT INVOICE_ID, CURRENCY_CODE, VOUCHER_NUMBER FROM FMA_INV.INVOICES WHERE COMPANY = '001' AND ACCOUNT = '2000070'")
            Assert.Equal(1, inv.Count)
            Assert.Equal("EUR", CStr(inv(0)("CURRENCY_CODE")))
            Assert.Equal("150.50", modDatabase.GetField("SELECT SUM(AMOUNT_NET) FROM FMA_INV.INVOICE_LINES WHERE INVOICE_ID = " & inv(0)("INVOICE_ID").ToString))
            Assert.Equal("30.10", modDatabase.GetField("SELECT SUM(AMOUNT_VAT) FROM FMA_INV.INVOICE_LINES WHERE INVOICE_ID = " & inv(0)("INVOICE_ID").ToString))
            Assert.Equal("1", modDatabase.GetField("SELECT COUNT(*) FROM FMAIF.TRANS_INV_HEADER WHERE INVOICE_ID = " & inv(0)("INVOICE_ID").ToString))

            ' Create Documents (shown modeless): the main document printed on the default printer, the
            ' first internal copy saved as PDF in the temp folder, no second copy.
            Dim docs = WaitFor(Of frmPrintEmailSave)()
            Assert.NotNull(docs)
            docs.UctjpdMainOutput.rbtPrint.Checked = True
            docs.UctjProduceDocument1.chkPrint.Checked = True
            docs.UctjProduceDocument1.rbtSaveAsPDF.Checked = True
            docs.UctjProduceDocument1.txtFolder.Text = Path.GetTempPath
            docs.UctjProduceDocument2.chkPrint.Checked = False
            docs.btnOK.PerformClick()
            Dim saved As String = Directory.GetFiles(Path.GetTempPath, "* RL-" & CStr(inv(0)("VOUCHER_NUMBER")).Trim & ".pdf").Single
            Dim text As String = PdfText(File.ReadAllBytes(saved))
            File.Delete(saved)
            Assert.Contains("Consulting services", text)
            Assert.Contains("Travel expenses", text)
            Dim printed As String = QueuedPdf(printedSince)
            Assert.NotNull(printed)
            File.Delete(printed)
        Finally
            Application.OpenForms.OfType(Of frmPrintEmailSave).ToList.ForEach(Sub(f) f.Close())
            DeleteNewInvoices()
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>Job 33: a stored exchange rate without a separator (a whole number, here 2) is the
    ''' rate the new invoice takes when its currency is chosen; going back to the home currency
    ''' locks the rate box, and its border is redrawn at once in the read-only colour.</summary>
    <Fact>
    Public Sub BsinvhOneTakesAWholeNumberExchangeRate()
        Dim host = StartHost()
        Try
            host.SendCode("BSINVH  1RL2020081720200817")
            Dim frm = WaitFor(Of frmSalesInvNewInvoice)()
            Assert.NotNull(frm)
            modDatabase.ExecuteSQL("UPDATE EUROBS.ESPPAR SET PAR_DATA = '2        150126' WHERE PAR_DBKEY = '000156USD'")
            modFMASalesInvCachedData.FMAExchangeRates(True)
            frm.tjcboCurrency.SelectedValue = "USD"
            frm.ValidateChildren()
            Assert.Equal(2D, CDec(frm.tjnumCurrencyRate.Value))
            Assert.False(frm.tjnumCurrencyRate.ReadOnly)
            Dim painted As Rectangle = Rectangle.Empty
            AddHandler frm.tjnumCurrencyRate.Paint, Sub(s, e) painted = Rectangle.Union(painted, e.ClipRectangle)
            frm.tjcboCurrency.SelectedValue = modFMASalesInvCachedData.FMAHomeCompany()(0)("FMA_CO_CURRENCY").ToString
            frm.ValidateChildren()
            Assert.True(frm.tjnumCurrencyRate.ReadOnly)
            Assert.Equal(frm.tjnumCurrencyRate.ClientRectangle, painted)
        Finally
            modDatabase.ExecuteSQL("UPDATE EUROBS.ESPPAR SET PAR_DATA = '1.085    150126' WHERE PAR_DBKEY = '000156USD'")
            modFMASalesInvCachedData.FMAExchangeRates(True)
            AnswerNextMessageBox(DialogResult.Yes)    ' drop the changed invoice on closing
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>An invoice of account 2000070 (VAT style 0: with the VAT breakdown) of the given number
    ''' of lines, each 10.00 net and 2.00 VAT; its id.</summary>
    Private Shared Function InsertInvoice(grossAmounts As Integer, lines As Integer) As Integer
        DeleteNewInvoices()
        modDatabase.ExecuteSQL("INSERT INTO FMA_INV.INVOICES (COMPANY, ACCOUNT, ACCOUNT_NAME, VOUCHER_GROUP, VOUCHER_NUMBER, VOUCHER_DATE, BOOK_DATE, CURRENCY_CODE, INVOICE_LANGUAGE, INVOICE_VAT_STYLE, USE_GROSS_AMOUNTS) VALUES ('001', '2000070', 'Customer Ltd', 'RL', '900001', DATE '2020-08-17', DATE '2020-08-17', 'EUR', 0, 0, " & grossAmounts & ")")
        Dim id As Integer = CInt(modDatabase.GetField("SELECT INVOICE_ID FROM FMA_INV.INVOICES WHERE COMPANY = '001' AND ACCOUNT = '2000070'"))
        For line As Integer = 1 To lines
            modDatabase.ExecuteSQL("INSERT INTO FMA_INV.INVOICE_LINES (INVOICE_ID, INVOICE_LINE_ID, NARRATIVE, AMOUNT_NET, AMOUNT_VAT, AMOUNT_GROSS, VAT_CODE, VAT_RATE) VALUES (" & id & ", " & line & ", 'Consulting services', 10, 2, 12, 'V1', 20)")
        Next
        Return id
    End Function

    ''' <summary>The invoice document of the invoice, as PDF.</summary>
    Private Shared Function InvoicePdf(invoiceId As Integer) As Byte()
        Dim rpt = New clsActiveReports(clsActiveReports.arDocument.ardFMASalesInvoice, "001").GetReportDocument(invoiceId)
        rpt.Run()
        Dim pdf As New MemoryStream
        Call New GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport().Export(rpt.Document, pdf)
        Return pdf.ToArray
    End Function

    ''' <summary>Job 15: an invoice in gross amounts shows its gross total only, without the net and VAT subtotals.</summary>
    <Fact>
    Public Sub GrossAmountInvoiceDocumentShowsNoNetOrVATSubtotal()
        Dim host = StartHost()
        Try
            StartApps(host)
            Dim text As String = PdfText(InvoicePdf(InsertInvoice(1, 1)))
            Assert.Contains("Consulting services", text)
            Assert.DoesNotContain("Subtotal Net", text)
        Finally
            DeleteNewInvoices()
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>Job 15: the VAT breakdown of an invoice of several pages is printed on its last page
    ''' (poppler's pdftotext leaves out what lies off the page).</summary>
    <Fact>
    Public Sub LongInvoiceShowsTheVATBreakdownOnItsLastPage()
        Dim pdf As String = Path.GetTempFileName
        Dim host = StartHost()
        Try
            StartApps(host)
            File.WriteAllBytes(pdf, InvoicePdf(InsertInvoice(0, 60)))
            Dim pages As Integer = SP.IO.PdfReader.Open(pdf, SP.IO.PdfDocumentOpenMode.Import).PageCount
            Assert.True(pages > 1)
            Dim info As New ProcessStartInfo("pdftotext", "-f " & pages & " -l " & pages & " " & pdf & " -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
            Using p As Process = Process.Start(info)
                Assert.Contains("Net Amount", p.StandardOutput.ReadToEnd)
            End Using
        Finally
            DeleteNewInvoices()
            CloseHost(host)
            File.Delete(pdf)
        End Try
    End Sub

    ''' <summary>Job 33: a document saved as PDF into a folder that holds one of its name already is
    ''' saved beside it with "(1)" added, not over it.</summary>
    <Fact>
    Public Sub InvoicePdfSavedTwiceKeepsTheFirst()
        Dim folder As String = Path.Combine(Path.GetTempPath, "si_pdf_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        Dim host = StartHost()
        Try
            StartApps(host)
            Dim doc As New clsActiveReports(clsActiveReports.arDocument.ardFMASalesInvoice, "001") With {.DocumentId = InsertInvoice(0, 1)}
            For i As Integer = 1 To 2
                doc.GenerateDocument(False, False, "Invoice RL-900001", True, folder, False, Nothing, "001")
            Next
            Assert.Equal({"Invoice RL-900001(1).pdf", "Invoice RL-900001.pdf"}, Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal))
        Finally
            DeleteNewInvoices()
            CloseHost(host)
            Directory.Delete(folder, True)
        End Try
    End Sub

    ''' <summary>Job 15: Create Documents refused for a missing PDF folder and then cancelled
    ''' generates no documents.</summary>
    <Fact>
    Public Sub CreateDocumentsCancelledAfterAMissingFolderGeneratesNothing()
        Dim host = StartHost()
        Try
            StartApps(host)
            Dim doc As New clsActiveReports(clsActiveReports.arDocument.ardFMASalesInvoice, "001") With {.DocumentId = InsertInvoice(0, 1)}
            doc.arvPrinterButton_Click(host, EventArgs.Empty)
            Dim docs = WaitFor(Of frmPrintEmailSave)()
            docs.UctjpdMainOutput.rbtSaveAsPDF.Checked = True
            docs.UctjpdMainOutput.txtFolder.Text = Path.Combine(Path.GetTempPath, "si_missing_" & Guid.NewGuid.ToString("N"))
            ' "Folder: is invalid.", then the folder dialog it opens is cancelled.
            AnswerNextMessageBox(DialogResult.OK)
            Dim folders As New Timer With {.Interval = 100}
            AddHandler folders.Tick, Sub()
                                         Dim dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType.Name = "DialogForm" AndAlso x.Visible)
                                         If dialog IsNot Nothing Then folders.Dispose() : dialog.DialogResult = DialogResult.Cancel
                                     End Sub
            folders.Start()
            docs.btnOK.PerformClick()
            docs.btnCancel.PerformClick()
            Assert.False(docs.GenerateDocuments)
        Finally
            Application.OpenForms.OfType(Of frmPrintEmailSave).ToList.ForEach(Sub(f) f.Close())
            DeleteNewInvoices()
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>Runs the message loop a while: the enquiry loads the selected invoice's preview on its timer.</summary>
    Private Shared Sub LetThePreviewLoad()
        Dim until As Date = Now.AddSeconds(2)
        Do While Now < until
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>Job 34: 2BSINVH finds the invoice just imported and previews it.</summary>
    <Fact>
    Public Sub BsinvhTwoFindsTheInvoice()
        Dim host = StartHost()
        Try
            host.SendCode("EVENTLOG")
            StageInvoice(100)
            host.SendCode("SINVIF   N")
            host.SendCode("2BSINVH")
            Dim frm = WaitFor(Of frmSalesInvEnquiry)()
            Assert.NotNull(frm)
            Assert.Equal(frm.fgData.Rows.Fixed + 1, frm.fgData.Rows.Count)
            Assert.Equal("Customer Ltd", CStr(frm.fgData(frm.fgData.Rows.Fixed, "ACCOUNT_NAME")).Trim)
            LetThePreviewLoad()
        Finally
            DeleteStagedInvoice()
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>Job 35: 3BSINVH lists the company's standard narratives; a narrative added there with
    ''' one of the company's book texts is saved with its id, and can be changed afterwards.</summary>
    <Fact>
    Public Sub BsinvhThreeListsTheStandardNarratives()
        Dim host = StartHost()
        Try
            host.SendCode("EVENTLOG")
            modDatabase.ExecuteSQL("DELETE FROM FMA_INV.NARRATIVES WHERE COMPANY = '001' AND SHORT_CODE IN ('TSTCONS', 'TSTNEW')")
            modDatabase.ExecuteSQL("INSERT INTO FMA_INV.NARRATIVES (COMPANY, NARRATIVE_ID, SHORT_CODE, NARRATIVE, ACCOUNT, BOOK_TEXT, UPDATED_BY) VALUES ('001', 99001, 'TSTCONS', 'Consulting services', '0400000', 'Consulting', 'TST')")
            host.SendCode("3BSINVH")
            Dim frm = WaitFor(Of frmSalesInvNarratives)()
            Assert.NotNull(frm)
            Dim grid = frm.fgData
            Dim row As Integer = NarrativeRow(grid, "TSTCONS")
            Assert.True(row >= grid.Rows.Fixed)
            Assert.Equal("Consulting services", CStr(grid(row, "NARRATIVE")))

            Dim newRow As Integer = grid.Rows.Count - 1
            EnterCell(grid, newRow, "SHORT_CODE", "TSTNEW")
            EnterCell(grid, newRow, "NARRATIVE", "Travel costs")
            EnterCell(grid, newRow, "BOOK_TEXT", "Travel")
            grid.Select(row, grid.Cols("NARRATIVE").Index)
            Assert.NotEqual("", modDatabase.GetField("SELECT NARRATIVE_ID FROM FMA_INV.NARRATIVES WHERE COMPANY = '001' AND SHORT_CODE = 'TSTNEW' AND BOOK_TEXT = 'Travel'"))

            newRow = NarrativeRow(grid, "TSTNEW")
            EnterCell(grid, newRow, "NARRATIVE", "Travel expenses")
            grid.Select(row, grid.Cols("NARRATIVE").Index)
            Assert.Equal("Travel expenses", modDatabase.GetField("SELECT NARRATIVE FROM FMA_INV.NARRATIVES WHERE COMPANY = '001' AND SHORT_CODE = 'TSTNEW'"))
        Finally
            modDatabase.ExecuteSQL("DELETE FROM FMA_INV.NARRATIVES WHERE COMPANY = '001' AND SHORT_CODE IN ('TSTCONS', 'TSTNEW')")
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>3BSINVH opened on narratives TSTA ("First") and TSTB ("Second"), which it writes; its grid.</summary>
    Private Shared Function TwoNarrativesGrid(host As FMAClient.frmFMAClient) As C1.Win.C1FlexGrid.C1FlexGrid
        host.SendCode("EVENTLOG")
        modDatabase.ExecuteSQL("DELETE FROM FMA_INV.NARRATIVES WHERE COMPANY = '001' AND SHORT_CODE IN ('TSTA', 'TSTB')")
        modDatabase.ExecuteSQL("INSERT INTO FMA_INV.NARRATIVES (COMPANY, SHORT_CODE, NARRATIVE, UPDATED_BY) VALUES ('001', 'TSTA', 'First', 'TST')")
        modDatabase.ExecuteSQL("INSERT INTO FMA_INV.NARRATIVES (COMPANY, SHORT_CODE, NARRATIVE, UPDATED_BY) VALUES ('001', 'TSTB', 'Second', 'TST')")
        host.SendCode("3BSINVH")
        Return WaitFor(Of frmSalesInvNarratives)().fgData
    End Function

    ''' <summary>The grid row of the narrative with the short code.</summary>
    Private Shared Function NarrativeRow(grid As C1.Win.C1FlexGrid.C1FlexGrid, shortCode As String) As Integer
        Return grid.FindRow(shortCode, grid.Rows.Fixed, grid.Cols("SHORT_CODE").Index, False, True, False)
    End Function

    ''' <summary>Job 35: a narrative the database rejects is not saved, and the corrected one is
    ''' committed on the next row change.</summary>
    <Fact>
    Public Sub BsinvhThreeCommitsTheNextSaveAfterARejectedRow()
        Dim host = StartHost()
        Try
            Dim grid = TwoNarrativesGrid(host)
            modDatabase.ExecuteSQL("ALTER TABLE FMA_INV.NARRATIVES ADD CONSTRAINT TST_REJECT CHECK (NARRATIVE <> 'Rejected')", "")
            Dim rowA As Integer = NarrativeRow(grid, "TSTA")
            Dim rowB As Integer = NarrativeRow(grid, "TSTB")
            grid.Select(rowA, grid.Cols("NARRATIVE").Index)
            EnterCell(grid, rowA, "NARRATIVE", "Rejected")
            Assert.ThrowsAny(Of Exception)(Sub() grid.Select(rowB, grid.Cols("NARRATIVE").Index))

            EnterCell(grid, rowA, "NARRATIVE", "Corrected")
            grid.Select(rowB, grid.Cols("NARRATIVE").Index)
            Assert.Equal("Corrected", modDatabase.GetField("SELECT NARRATIVE FROM FMA_INV.NARRATIVES WHERE COMPANY = '001' AND SHORT_CODE = 'TSTA'"))
        Finally
            modDatabase.ExecuteSQL("ALTER TABLE FMA_INV.NARRATIVES NOWAIT DROP CONSTRAINT IF EXISTS TST_REJECT", "")
            modDatabase.ExecuteSQL("DELETE FROM FMA_INV.NARRATIVES WHERE COMPANY = '001' AND SHORT_CODE IN ('TSTA', 'TSTB')", "")
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>Job 35: the delete image clicked on a row other than the current one deletes the
    ''' clicked row.</summary>
    <Fact>
    Public Sub BsinvhThreeDeletesTheClickedRow()
        Dim host = StartHost()
        Try
            Dim grid = TwoNarrativesGrid(host)
            Dim rowA As Integer = NarrativeRow(grid, "TSTA")
            Dim rowB As Integer = NarrativeRow(grid, "TSTB")
            grid.Select(rowA, grid.Cols("NARRATIVE").Index)
            Dim image As Rectangle = grid.GetCellRect(rowB, 0)
            GetType(Control).GetMethod("OnMouseMove", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New MouseEventArgs(MouseButtons.None, 0, image.X + 2, image.Y + 2, 0)})
            Dim prompt As String = ""
            AnswerNextMessageBox(DialogResult.Yes, Sub(text) prompt = text)
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {EventArgs.Empty})
            Assert.Contains("TSTB", prompt)
            Assert.Equal("TSTA", modDatabase.GetField("SELECT SHORT_CODE FROM FMA_INV.NARRATIVES WHERE COMPANY = '001' AND SHORT_CODE IN ('TSTA', 'TSTB')"))
        Finally
            modDatabase.ExecuteSQL("DELETE FROM FMA_INV.NARRATIVES WHERE COMPANY = '001' AND SHORT_CODE IN ('TSTA', 'TSTB')")
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>Job 35: Tab on a row's Book Text goes on to the next row's Short Code.</summary>
    <Fact>
    Public Sub BsinvhThreeTabsFromBookTextToTheNextShortCode()
        Dim host = StartHost()
        Try
            Dim grid = TwoNarrativesGrid(host)
            Dim rowA As Integer = NarrativeRow(grid, "TSTA")
            grid.Select(rowA, grid.Cols("BOOK_TEXT").Index)
            GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New KeyEventArgs(Keys.Tab)})
            Assert.Equal(rowA + 1, grid.Row)
            Assert.Equal(grid.Cols("SHORT_CODE").Index, grid.Col)
        Finally
            modDatabase.ExecuteSQL("DELETE FROM FMA_INV.NARRATIVES WHERE COMPANY = '001' AND SHORT_CODE IN ('TSTA', 'TSTB')")
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>Job 36: 4BSINVH saves the company's invoicing parameters.</summary>
    <Fact>
    Public Sub BsinvhFourSavesTheInvoicingControls()
        Dim host = StartHost()
        Try
            host.SendCode("4BSINVH")
            Dim frm = WaitFor(Of frmSalesInvControls)()
            Assert.NotNull(frm)
            frm.tjtxtEmailSubjectNew.Text = "Your invoice"
            frm.ValidateChildren()
            frm.btnSave.PerformClick()
            Application.DoEvents()
            Assert.Equal("Your invoice", modDatabase.GetField("SELECT EMAIL_SUBJECT_NEW FROM FMA_INV.CONTROL WHERE COMPANY = '001'"))
        Finally
            modDatabase.ExecuteSQL("UPDATE FMA_INV.CONTROL SET EMAIL_SUBJECT_NEW = NULL WHERE COMPANY = '001'")
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>Job 34: 7BSINVH amends the selected invoice's header and saves the changed column as
    ''' it was typed.</summary>
    <Theory>
    <InlineData("PO-88")>
    <InlineData("PO\88")>
    Public Sub BsinvhSevenAmendsTheInvoiceHeader(reference As String)
        Dim host = StartHost()
        Try
            host.SendCode("7BSINVH")
            Dim frm = WaitFor(Of frmSalesInvEnquiry)()
            Assert.NotNull(frm)
            StageInvoice(100)
            host.SendCode("SINVIF   N")
            Dim id As String = modDatabase.GetField("SELECT INVOICE_ID FROM FMA_INV.INVOICES WHERE COMPANY = '001' AND ACCOUNT = '1234567'")
            frm.btnSearch.PerformClick()
            frm.fgData.Row = frm.fgData.FindRow(id, frm.fgData.Rows.Fixed, frm.fgData.Cols("INVOICE_ID").Index, False, True, False)
            frm.btnAmend.PerformClick()
            Dim hdr = WaitFor(Of frmSalesInvHeader)()
            Assert.NotNull(hdr)
            hdr.tjtxtCustomerRef.Text = reference
            hdr.btnSave.PerformClick()
            LetThePreviewLoad()

            Assert.Equal(reference, modDatabase.GetField("SELECT CUSTOMER_REFERENCE FROM FMA_INV.INVOICES WHERE INVOICE_ID = " & id))
        Finally
            DeleteStagedInvoice()
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>Job 34: a header saved without touching the contact keeps the stored one (not in the list).</summary>
    <Fact>
    Public Sub BsinvhSevenKeepsTheStoredContactWhenOtherFieldsChange()
        Dim host = StartHost()
        Try
            host.SendCode("7BSINVH")
            Dim frm = WaitFor(Of frmSalesInvEnquiry)()
            StageInvoice(100)
            host.SendCode("SINVIF   N")
            Dim id As String = modDatabase.GetField("SELECT INVOICE_ID FROM FMA_INV.INVOICES WHERE COMPANY = '001' AND ACCOUNT = '1234567'")
            modDatabase.ExecuteSQL("UPDATE FMA_INV.INVOICES SET OUR_CONTACT = 'ZZ' WHERE INVOICE_ID = " & id)
            frm.btnSearch.PerformClick()
            frm.fgData.Row = frm.fgData.FindRow(id, frm.fgData.Rows.Fixed, frm.fgData.Cols("INVOICE_ID").Index, False, True, False)
            frm.btnAmend.PerformClick()
            Dim hdr = WaitFor(Of frmSalesInvHeader)()
            hdr.tjtxtCustomerRef.Text = "PO-88"
            hdr.btnSave.PerformClick()
            LetThePreviewLoad()

            Assert.Equal("ZZ", modDatabase.GetField("SELECT OUR_CONTACT FROM FMA_INV.INVOICES WHERE INVOICE_ID = " & id).Trim)
        Finally
            DeleteStagedInvoice()
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>An invoice in FMA of customer 1234567 and its open deferred-revenue voucher RL 900001
    ''' (one line) in the RV register.</summary>
    Private Shared Sub InsertRevenueVoucher()
        DeleteRevenueVoucher()
        modDatabase.ExecuteSQL("INSERT INTO FMA_INV.INVOICES (INVOICE_ID, COMPANY, VOUCHER_GROUP, VOUCHER_NUMBER, VOUCHER_DATE, BOOK_DATE, ACCOUNT, ACCOUNT_NAME, CURRENCY_CODE, INVOICE_STATUS, UPDATED_BY) VALUES (9001, '001', 'RL', '000123', DATE '2026-12-01', DATE '2026-12-01', '1234567', 'Customer Ltd', 'EUR', 0, 'TST')")
        modDatabase.ExecuteSQL("INSERT INTO EUROBS.REUSE (REUSE_DBKEY, VOUCHER_GROUP, POSTED_VOU_NO, CURRENCY, START_BOOK_DATE, OCCURRENCES, OCCURRENCES_USED, DAY_OF_PERIOD, FREQUENCY_DAYS, TOTAL_DEBITS, CUMUL_DEBITS, CREATED_BY_S) VALUES ('0001FMAINV0000009001', 'RL', '900001', 'EUR', '20261201', '12', '01', '99', '00', 120000, 10000, 'TST')")
        modDatabase.ExecuteSQL("INSERT INTO EUROBS.REUSEL (REUSE_DBKEY, REUSE_SEQUENCE, SET_NO, SET_LINE_NO, ACCOUNT_8, DEBIT_CREDIT_S, CURR_AMT, CURR_AMT_FINAL) VALUES ('0001FMAINV0000009001', '0001', '01', '01', '04000000', 'C', 10000, 10000)")
    End Sub

    Private Shared Sub DeleteRevenueVoucher()
        modDatabase.ExecuteSQL("DELETE FROM EUROBS.REUSEL WHERE REUSE_DBKEY = '0001FMAINV0000009001'")
        modDatabase.ExecuteSQL("DELETE FROM EUROBS.REUSE WHERE REUSE_DBKEY = '0001FMAINV0000009001'")
        DeleteStagedInvoice()
    End Sub

    Private Shared Function RevenueVoucherRow(frm As frmSalesInvRVMaintenance) As Integer
        Return frm.fgData.FindRow("900001", frm.fgData.Rows.Fixed, frm.fgData.Cols("POSTED_VOU_NO").Index, False, True, False)
    End Function

    ''' <summary>Job 37: 5BSINVH lists the company's open deferred-revenue vouchers.</summary>
    <Fact>
    Public Sub BsinvhFiveListsTheOpenRevenueVoucher()
        Dim host = StartHost()
        Try
            host.SendCode("5BSINVH")
            Dim frm = WaitFor(Of frmSalesInvRVMaintenance)()
            Assert.NotNull(frm)
            InsertRevenueVoucher()
            frm.btnSearch.PerformClick()
            Dim row As Integer = RevenueVoucherRow(frm)
            Assert.True(row >= frm.fgData.Rows.Fixed)
            Assert.Equal("1.234567", CStr(frm.fgData(row, "INV_ACCOUNT")))
        Finally
            DeleteRevenueVoucher()
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>Job 37: 6BSINVH terminates the selected voucher once the user confirms, and it leaves the list.</summary>
    <Fact>
    Public Sub BsinvhSixTerminatesTheSelectedRevenueVoucher()
        Dim host = StartHost()
        Try
            host.SendCode("6BSINVH")
            Dim frm = WaitFor(Of frmSalesInvRVMaintenance)()
            Assert.NotNull(frm)
            InsertRevenueVoucher()
            frm.btnSearch.PerformClick()
            frm.fgData.Row = RevenueVoucherRow(frm)
            ' The confirmation box is answered Yes from the message loop it runs.
            AnswerNextMessageBox(DialogResult.Yes)
            frm.btnTerminate.PerformClick()

            Assert.Equal(Today.ToString("yyyyMMdd") & " TST", modDatabase.GetField("SELECT DATE_ABORTED || ' ' || ABORTED_BY_S FROM EUROBS.REUSE WHERE REUSE_DBKEY = '0001FMAINV0000009001'"))
            Assert.Equal(-1, RevenueVoucherRow(frm))
        Finally
            DeleteRevenueVoucher()
            CloseHost(host)
        End Try
    End Sub

End Class
