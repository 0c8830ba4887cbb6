Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Parsing
Imports System.IO
Imports System.Xml
Imports Syncfusion.Pdf.Interactive
Imports System.Text
Imports System.Xml.Linq
Imports System.Globalization

''' <summary>
''' AddZUGFeRDAttachment is the entry point. It picks one of three loaders:
''' GetZENVIVIASalesInvoicingData, GetIOPInvoiceData or GetIOPCreditNoteData. Each returns a DataSet
''' with tables named InvoiceDetails, InvoiceTotals, VATSummary and GeneralNotes, and credit notes
''' add RelatedInvoices. GenerateZUGFeRDXMLFile reads those tables and columns by name. So every
''' loader must produce the same table names and every column the writer reads, even where a column
''' is only a NULL or fixed placeholder. The class holds no fields; all state travels through the
''' DataSet and the XmlWriter handed from helper to helper.
''' </summary>
Public Class clsZUGFeRD

    ''' <summary>
    ''' Decides which loader AddZUGFeRDAttachment calls and how it reads InvoiceID. Sales invoicing
    ''' expects a numeric ID. IOP expects a company-prefixed order or return key. Any other value
    ''' makes AddZUGFeRDAttachment return False before any XML is built.
    ''' </summary>
    Public Enum ZUGFeRDSource
        zsZENVIVIASalesInvoicing
        zsFMAIOP
    End Enum

    ''' <summary>
    ''' Every loader reduces its own VAT style or invoice type to one of these three classes,
    ''' through a SQL CASE that yields the BASIC_TAX_TYPE column. GetZUGFeRDTaxType then turns that
    ''' class into the ZUGFeRD tax category code. The members are bound as SQL parameters and read
    ''' back in the same call, so their numeric values only need to agree within one run. A style or
    ''' type the CASE does not cover leaves BASIC_TAX_TYPE NULL.
    ''' </summary>
    Public Enum BasicTaxTypes
        bttInland
        bttIntraEC
        bttExport
    End Enum

    ''' <summary>
    ''' These explicit numbers are compared directly with the INVOICE_TYPE column: in the SQL CASE
    ''' that derives BASIC_TAX_TYPE and in both IOP general-notes builders. They must therefore stay
    ''' equal to the values stored in that column. Types 1 and 4 fold into inland, 3 and 5 into
    ''' export, and 2, 6 and 7 into intra-EC.
    ''' </summary>
    Public Enum IOPOrderInvoiceTypes
        oitInland = 1
        oitIntraEC = 2
        oitExport = 3
        oitNonECInland = 4
        oitNonECExport = 5
        oitIntraECGoodsOnly = 6 'Invoice with one line. The account must be EC business (not only) and the products are goods
        oitIntraECServicesOnly = 7 'Invoice with one line. The account must be EC business (not only) and the products are services
    End Enum

    ''' <summary>
    ''' Rebuilds the source PDF as PDF/A-3B, attaches the Factur-X XML and saves the result; returns
    ''' True when all of this completes. Returns False when the source cannot be opened, the source
    ''' kind is unknown, or XML generation throws. A non-null DocStream is the source, otherwise the
    ''' file at DocumentPath is. The result is saved to DocStream when one is given and over
    ''' DocumentPath when that is non-empty. InvoiceID is ByRef; for sales invoicing it comes back
    ''' in integer form, so "0042" returns as "42".
    ''' </summary>
    Public Function AddZUGFeRDAttachment(ByVal InvoiceSource As ZUGFeRDSource, ByRef InvoiceID As String, Optional ByRef DocumentPath As String = "", Optional ByVal DocStream As Stream = Nothing) As Boolean
        ' Open the PDF
        Dim ZENVIVIACoNo As String = ""
        Dim doc As PdfLoadedDocument
        ' Any exception while opening is reported only as False, with nothing traced, unlike the
        ' XML failure path further down.
        Try
            If DocStream Is Nothing Then
                doc = New PdfLoadedDocument(DocumentPath)
            Else
                doc = New PdfLoadedDocument(DocStream)
            End If
        Catch ex As Exception
            Return False
        End Try

        ' Create a PdfDocument
        Using pdfdocument As New PdfDocument(PdfConformanceLevel.Pdf_A3B)

            ' Version and conformance level are set on the new document before any pages or the
            ' attachment are added. The embedded XML declares the EN 16931 profile, which matches
            ' this level.
            pdfdocument.ZugferdVersion = ZugferdVersion.FacturX
            pdfdocument.ZugferdConformanceLevel = ZugferdConformanceLevel.EN16931

            ' Import PDF page.
            pdfdocument.ImportPageRange(doc, 0, doc.Pages.Count - 1)

            ' dsDocData is left unassigned only on the Else branch, and that branch returns before
            ' the variable is used.
            Dim dsDocData As DataSet
            If InvoiceSource = ZUGFeRDSource.zsZENVIVIASalesInvoicing Then
                ' Implicit String-to-Integer conversion. A non-numeric ID throws here, outside any
                ' Try, so the exception reaches the caller instead of becoming False.
                Dim InvoiceIDInt As Integer = InvoiceID
                dsDocData = GetZENVIVIASalesInvoicingData(InvoiceIDInt)
                InvoiceID = InvoiceIDInt
                ' The company code passed to the signing call comes from the first detail row. An
                ' ID that matches no invoice leaves the view empty, and this indexer then throws.
                ZENVIVIACoNo = dsDocData.Tables("InvoiceDetails").DefaultView(0).Item("COMPANY")
            ElseIf InvoiceSource = ZUGFeRDSource.zsFMAIOP Then
                ' IOP keys are told apart by length alone. Exactly 9 characters is a credit note:
                ' a 3-character company and a 6-character return number, e.g. "001123456".
                ' Anything else is an order invoice: company, 8-character order number, then
                ' sub-ID, e.g. "0011234567802".
                If InvoiceID.Length = 9 Then
                    dsDocData = GetIOPCreditNoteData(InvoiceID)
                Else
                    dsDocData = GetIOPInvoiceData(InvoiceID)
                End If
                ' Both IOP key forms start with the 3-character company code, so the same slice
                ' serves invoices and credit notes.
                ZENVIVIACoNo = InvoiceID.Substring(0, 3)
            Else
                doc.Close()
                Return False
            End If

            'Generate XML File
            Dim Attachment1 As PdfAttachment

            ' Only XML generation and attaching sit inside this Try. Database errors raised by the
            ' loaders above propagate to the caller unchanged.
            Try
                ' The attachment is named factur-x.xml and marked as the Alternative
                ' representation of the document. This is how Factur-X readers find the
                ' machine-readable invoice inside the PDF.
                Attachment1 = New PdfAttachment("factur-x.xml", GenerateZUGFeRDXMLFile(dsDocData))
                Attachment1.Relationship = PdfAttachmentRelationship.Alternative
                Attachment1.ModificationDate = DateTime.Now
                Attachment1.Description = "ZUGFeRD-invoice"
                Attachment1.MimeType = "application/xml"
                pdfdocument.Attachments.Add(Attachment1)

            Catch ex As Exception
                gTrace.Trace("Error generating xml attachement", 0)
                gTrace.TraceException(ex)
                doc.Close()
                Return False
            End Try

            pdfdocument.DocumentInformation.Title = ""
            ' Called before either save, so whatever it applies to pdfdocument is present in both
            ' the file output and the stream output.
            CreateSignedPDFFile(pdfdocument, ZENVIVIACoNo, "", False)
            Dim TmpFileName As String = ""
            ' doc may have been loaded from this same path and is still open at this point. The
            ' output therefore goes to a temporary file, and that file replaces the original only
            ' after both documents are closed.
            If DocumentPath.Length > 0 Then
                TmpFileName = IO.Path.GetTempFileName
                pdfdocument.Save(TmpFileName)
            End If
            ' With a stream source, the finished PDF is written back into the same stream the
            ' original was read from.
            If DocStream IsNot Nothing Then
                pdfdocument.Save(DocStream)
            End If
            pdfdocument.Close()
            doc.Close()

            ' The original is deleted before the move. If File.Move fails, the original is already
            ' gone and the new PDF remains under the temporary name.
            If TmpFileName.Length > 0 Then
                File.Delete(DocumentPath)
                File.Move(TmpFileName, DocumentPath)
            End If
            Return True

        End Using
    End Function

    ''' <summary>
    ''' Loads one sales-invoicing invoice by its numeric ID. Each voucher line becomes one detail
    ''' row. Lines without an AMOUNT_NET are narrative-only: they later become general notes, not
    ''' trade line items. Columns the sales ledger lacks, such as DOC_TYPE, PRODUCT_CODE,
    ''' PRODUCT_DESC and the freight fields, are selected as NULL or fixed values, so the row shape
    ''' matches what the IOP loaders return.
    ''' </summary>
    Private Function GetZENVIVIASalesInvoicingData(ByRef InvoiceId As Integer) As Data.DataSet
        Dim dsDocs As New DataSet

        ' The query text is held as the content of an XElement named sql and handed to the
        ' SqlCommand constructor. The @ names in it are filled by the AddWithValue calls below.
        Dim InvXmlDoc As XElement = New XElement("sql")
        ' LINE_QTY and UNIT_AMOUNT_NET split each signed line amount into a sign and a positive
        ' price, so quantity times price restores AMOUNT_NET. A line of -25.00 becomes quantity -1
        ' at price 25.00; a line of 40.00 becomes 1 at 40.00. The LEFT JOIN keeps the header even
        ' with no lines, giving one row with NULL line columns. DISCOUNT is fixed at 0, so no line
        ' allowance is ever written for this source.
        InvXmlDoc.Add("SELECT IH.INVOICE_ID, IH.COMPANY, IH.VOUCHER_GROUP, IH.VOUCHER_NUMBER, IH.VOUCHER_DATE, IH.BOOK_DATE, IH.ACCOUNT, IH.ACCOUNT_NAME, IH.ACCOUNT_ADDRESS
                            , IH.FAO, IH.ADDITIONAL_HEADING, IH.CUSTOMER_REFERENCE AS PO_REF, IH.VAT_REG_NO, IH.VAT_RATE AS VAT_RATE_H, IH.INVOICE_VAT_STYLE, IH.CURRENCY_CODE, IH.CURRENCY_CONV_RATE, IH.OUR_REFERENCE
                            , IH.OUR_CONTACT, IH.OUR_CONTACT_TEL, ISNULL(IH.DESPATCH_DATE, IH.VOUCHER_DATE) AS DESPATCH_DATE, IH.PAYMENT_TERMS, IH.PAYMENT_DUE_DATE, IH.INVOICE_LANGUAGE, IH.INVOICE_STATUS, IH.USE_GROSS_AMOUNTS
                            , IL.INVOICE_LINE_ID, IL.NARRATIVE, IL.AMOUNT_GROSS, IL.VAT_RATE
                            , CASE WHEN IL.AMOUNT_NET < 0 THEN -1 ELSE 1 END AS LINE_QTY
                            , CASE WHEN IL.AMOUNT_NET < 0 THEN -IL.AMOUNT_NET ELSE IL.AMOUNT_NET END AS UNIT_AMOUNT_NET
                            , VOUCHER_GROUP + '-' + VOUCHER_NUMBER AS INVOICE_NO
                            , NULL AS DOC_TYPE
                            , IL.NARRATIVE AS PRODUCT_NAME
                            , NULL AS PRODUCT_DESC
                            , NULL AS PRODUCT_CODE
                            , IH.VOUCHER_DATE AS INVOICE_DATE
                            , IL.AMOUNT_NET AS LINE_VALUE
                            , 0 AS DISCOUNT
                            , IH.ACCOUNT_ADDRESS AS INVOICE_ADDRESS
                            , NULL AS DELIVERY_COUNTRY_CODE
                            , '' AS UNIT_OF_MEASURE, IL.AMOUNT_NET, IL.AMOUNT_VAT, IL.NARRATIVE_ID,
	                        NULL AS FREIGHT_COST,
	                        NULL AS FREIGHT_VAT_RATE,
	                        NULL AS FREIGHT_VAT_AMOUNT,

                            CASE IH.INVOICE_VAT_STYLE WHEN @Inland THEN @BasicInland WHEN @InlandMulti THEN @BasicInland
                                            WHEN @IntraEC THEN @BasicIntraEC WHEN @IntraECGoods THEN @BasicIntraEC WHEN @IntraECServices THEN @BasicIntraEC
                                             WHEN @NonEC THEN @BasicExport END AS BASIC_TAX_TYPE
                                                        FROM FMA_INV.INVOICES IH
                                                            LEFT JOIN FMA_INV.INVOICE_LINES IL ON IH.INVOICE_ID = IL.INVOICE_ID
                                                        WHERE IH.INVOICE_ID = @InvoiceId")
        Dim cmdInv As SqlClient.SqlCommand = New SqlClient.SqlCommand(InvXmlDoc)
        cmdInv.Parameters.AddWithValue("@InvoiceId", InvoiceId)

        ' The VAT style values and BasicTaxTypes are bound as parameters, so the CASE compares
        ' against the current enum values rather than numbers written into the SQL text.
        cmdInv.Parameters.AddWithValue("@Inland", VATStyles.dtInland)
        cmdInv.Parameters.AddWithValue("@IntraEC", VATStyles.dtIntraEC)
        cmdInv.Parameters.AddWithValue("@NonEC", VATStyles.dtNonEC)
        cmdInv.Parameters.AddWithValue("@InlandMulti", VATStyles.dtInlandMulti)
        cmdInv.Parameters.AddWithValue("@IntraECGoods", VATStyles.dtIntraECGoods)
        cmdInv.Parameters.AddWithValue("@IntraECServices", VATStyles.dtIntraECServices)
        cmdInv.Parameters.AddWithValue("@BasicInland", BasicTaxTypes.bttInland)
        cmdInv.Parameters.AddWithValue("@BasicIntraEC", BasicTaxTypes.bttIntraEC)
        cmdInv.Parameters.AddWithValue("@BasicExport", BasicTaxTypes.bttExport)

        ' ToTable copies the view into a standalone table, which can then be renamed and added to
        ' the DataSet the XML writer reads.
        Dim dtDetails As DataTable = GetView(cmdInv, Nothing, False).ToTable
        dtDetails.TableName = "InvoiceDetails"
        dsDocs.Tables.Add(dtDetails)

        Dim InvTotalsXmlDoc As XElement = New XElement("sql")
        ' Header totals are summed from the lines, not read from stored fields. SUM ignores the
        ' NULL amounts of narrative lines. An invoice with no lines returns no row here, and the
        ' writer's later read of row 0 then fails.
        InvTotalsXmlDoc.Add("SELECT SUM(AMOUNT_NET) AS AMOUNT_NET,	SUM(AMOUNT_GROSS) AS AMOUNT_GROSS,	SUM(AMOUNT_VAT) AS AMOUNT_VAT
                                                        FROM FMA_INV.INVOICE_LINES
                                                        WHERE INVOICE_ID = @InvoiceId
                                                        GROUP BY INVOICE_ID")
        Dim cmdInvTotals As SqlClient.SqlCommand = New SqlClient.SqlCommand(InvTotalsXmlDoc)
        cmdInvTotals.Parameters.AddWithValue("@InvoiceId", InvoiceId)
        Dim dtTotals As DataTable = GetView(cmdInvTotals, Nothing, False).ToTable
        dtTotals.TableName = "InvoiceTotals"
        dsDocs.Tables.Add(dtTotals)

        Dim VatTotalsXmlDoc As XElement = New XElement("sql")
        ' One row per VAT rate, and each row becomes one ApplicableTradeTax breakdown entry. The
        ' IS NOT NULL filter keeps narrative lines from adding a rate group of their own.
        VatTotalsXmlDoc.Add("SELECT  VAT_RATE, SUM(AMOUNT_NET) AS AMOUNT_NET, SUM(AMOUNT_VAT) AS AMOUNT_VAT, SUM(AMOUNT_GROSS) AS AMOUNT_GROSS
                                                        FROM FMA_INV.INVOICE_LINES
                                                        WHERE INVOICE_ID = @InvoiceId AND AMOUNT_NET IS NOT NULL GROUP BY VAT_RATE")
        Dim cmdVatTotals As SqlClient.SqlCommand = New SqlClient.SqlCommand(VatTotalsXmlDoc)
        cmdVatTotals.Parameters.AddWithValue("@InvoiceId", InvoiceId)
        Dim dtVatTotals As DataTable = GetView(cmdVatTotals, Nothing, False).ToTable
        dtVatTotals.TableName = "VATSummary"
        dsDocs.Tables.Add(dtVatTotals)

        ' GeneralNotes is built from the first detail row plus every narrative-only row, so it
        ' must come after the detail table is loaded.
        dsDocs.Tables.Add(GenerateZENVIVIASalesInvGeneralNotes(dtDetails.DefaultView))

        Return dsDocs
    End Function

    ''' <summary>
    ''' Reads the bank details used for payment means. Rows are selected whose PAR_DBKEY starts with
    ''' "0", then the database name from GetSharedCompany, then "01". Fixed positions cut each row
    ''' into NODE_ID (key positions 11-12), NODE_DESC (data positions 1-21, trimmed) and NODE_VALUE
    ''' (data positions 23-69, trimmed). The name is concatenated into the SQL text rather than
    ''' bound, so its single quotes are doubled first.
    ''' </summary>
    Private Function ZENVIVIAPaymentDetails(ByRef Company As String) As Data.DataView
        Dim dvZENVIVIAData As DataView

        Dim strFMADBName As String = modFMAPDF.GetSharedCompany("01", Company)

        dvZENVIVIAData = GetView(SQLSpecificDB("Select SUBSTRING(PAR_DBKEY, 11, 2) as NODE_ID, RTRIM(LTRIM(SUBSTRING(PAR_DATA,1,21))) as NODE_DESC, RTRIM(LTRIM(SUBSTRING(PAR_DATA, 23, 47))) as NODE_VALUE From EUROBS.ESPPAR Where PAR_DBKEY Like '0" & strFMADBName.Replace("'", "''") & "01%'"), False)

        Return dvZENVIVIAData
    End Function

    ''' <summary>
    ''' Builds the GeneralNotes lines for a sales invoice, in this order: voucher-type heading,
    ''' customer address, optional additional heading and our reference, invoice number, date, a
    ''' VAT-treatment sentence, despatch date, then each narrative-only line in view order. Labels
    ''' come from LGS in the invoice's language. Dates use the company's short date pattern. Header
    ''' values are read from row 0 only, so an empty view throws on first access.
    ''' </summary>
    Private Function GenerateZENVIVIASalesInvGeneralNotes(ByRef dvDocData As DataView) As DataTable
        Dim dtGeneralNotes As New DataTable
        With dvDocData(0)
            Dim DocLangZENVIVIA As String = .Item("INVOICE_LANGUAGE")
            ' The culture derived from the invoice language is passed to every LGS call below, so
            ' all note labels share the document's language.
            Dim Culture As CultureInfo = LanguageCultureFromFMALanguageCode(DocLangZENVIVIA)
            .Item("INVOICE_LANGUAGE") = DocLangZENVIVIA

            Dim DocCo As String = .Item("COMPANY")
            Dim DateFormat As DateTimeFormatInfo = modFormatting.GetFMADocsDateFormat(DocCo)
            .Item("COMPANY") = DocCo

            With dtGeneralNotes
                .TableName = "GeneralNotes"
                .Columns.Add("GENERAL_NOTE", GetType(String))
                ' The heading is chosen from the voucher group in the invoice language, so it
                ' matches the voucher type on the printed document.
                .Rows.Add(GetVoucherTypeDescription(dvDocData(0).Item("VOUCHER_GROUP"), dvDocData(0).Item("INVOICE_LANGUAGE"), False))
                .Rows.Add(dvDocData(0).Item("ACCOUNT_ADDRESS"))
                If CNullStr(dvDocData(0).Item("ADDITIONAL_HEADING")).Trim.Length > 0 Then
                    .Rows.Add(dvDocData(0).Item("ADDITIONAL_HEADING"))
                End If
                If CNullStr(dvDocData(0).Item("OUR_REFERENCE")).Trim.Length > 0 Then
                    .Rows.Add(LGS("litInvOurReference", "Our Reference", TextSuffixes.tsNone, , , , , Culture) & " " & dvDocData(0).Item("OUR_REFERENCE"))
                End If
                .Rows.Add(LGS("litInvoiceNo", "Invoice No.", TextSuffixes.tsNone, , , , , Culture) & " " & dvDocData(0).Item("INVOICE_NO"))
                .Rows.Add(LGS("litDate", "Date", TextSuffixes.tsNone, , , , , Culture) & " " & Format(dvDocData(0).Item("INVOICE_DATE"), DateFormat.ShortDatePattern))
                ' The VAT style decides the added sentence: one for intra-EC services, one for
                ' intra-EC supply (plain or goods-only), one for export. Inland styles add
                ' nothing.
                If dvDocData(0).Item("INVOICE_VAT_STYLE") = VATStyles.dtIntraECServices Then
                    .Rows.Add(LGS("litInvDocIntraECServices", "litInvDocIntraECServices", TextSuffixes.tsNone, , , , , Culture))
                ElseIf dvDocData(0).Item("INVOICE_VAT_STYLE") = VATStyles.dtIntraEC Or dvDocData(0).Item("INVOICE_VAT_STYLE") = VATStyles.dtIntraECGoods Then
                    .Rows.Add(LGS("litInvDocIntraECSupply", "litInvDocIntraECSupply", TextSuffixes.tsNone, , , , , Culture))
                ElseIf dvDocData(0).Item("INVOICE_VAT_STYLE") = VATStyles.dtNonEC Then
                    .Rows.Add(LGS("litInvDocExport", "litInvDocExport", TextSuffixes.tsNone, , , , , Culture))
                End If
                ' The query substitutes the voucher date when the despatch date is NULL, so this
                ' line is present whenever a voucher date exists.
                If CNullStr(dvDocData(0).Item("DESPATCH_DATE")).Trim.Length > 0 Then
                    .Rows.Add(LGS("litInvDocDespatchDate", "litInvDocDespatchDate", TextSuffixes.tsNone, , , , , Culture) & " " & Format(dvDocData(0).Item("DESPATCH_DATE"), DateFormat.ShortDatePattern))
                End If
                'Non value lines
                For Each drLine As DataRowView In dvDocData
                    If IsDBNull(drLine.Item("AMOUNT_NET")) Then
                        .Rows.Add(drLine.Item("NARRATIVE"))
                    End If
                Next
            End With

        End With
        Return dtGeneralNotes

    End Function
    ''' <summary>
    ''' Loads one IOP order invoice. One detail row is produced per order sub line. The header
    ''' totals and the VAT summary are read from values stored on the order sub, not recalculated
    ''' from the lines, so they reflect whatever the order process saved.
    ''' </summary>
    Private Function GetIOPInvoiceData(ByRef OrderId As String) As DataSet

        'Generate the ZUGFeRD as a PDF attachment for the specified IOP Invoice
        Dim dsDocs As New DataSet

        ' Key layout: company (3), order number (8), sub-ID (the rest). "0011234567802" gives
        ' company "001", order "12345678" and sub-ID 2. A key shorter than 11 characters throws in
        ' Substring.
        Dim strDocCompany As String = OrderId.Substring(0, 3)
        Dim strReturnNumber As String = OrderId.Substring(3, 8)
        ' The remaining digits convert implicitly to Integer: "02" gives 2. An empty or
        ' non-numeric remainder throws.
        Dim intOrderSubId As Integer = OrderId.Substring(11)
        Dim InvXmlDoc As XElement = New XElement("sql")
        ' DOC_TYPE is fixed at 380, so the writer never needs a voucher group for this source. The
        ' language falls back to @DefaultLanguage when the order has none. The delivery country
        ' prefers the sub's country over the order's. The inner join to lines means a sub without
        ' lines returns no rows at all.
        InvXmlDoc.Add("SELECT
	                    os.INVOICE_NUMBER AS INVOICE_NO, o.ORDER_NUMBER, os.ORDER_SUB_ID,
	                    ISNULL(o.LANGUAGE_ID,@DefaultLanguage) AS INVOICE_LANGUAGE,
	                    o.COMPANY,
	                    o.ACCOUNT,
	                    380 AS DOC_TYPE,
	                    os.INVOICE_DATE,
	                    osl.LINE_VALUE AS AMOUNT_NET,
	                    p.PRODUCT_NAME AS NARRATIVE,
	                    osl.UNIT_PRICE AS UNIT_AMOUNT_NET,
	                    p.ISSUE_UNIT_ID AS UNIT_OF_MEASURE,
	                    p.PRODUCT_NAME,
	                    p.PRODUCT_DESC,
	                    p.PRODUCT_CODE,
	                    osl.DISCOUNT,
	                    osl.LINE_VALUE,
						osl.VAT_RATE,
	                    osl.QUANTITY AS LINE_QTY,
	                    o.INVOICE_ADDRESS, os.DELIVERY_ADDRESS, os.ORDER_SUB_STATUS,
	                    fmau.TT4_NAME AS OUR_CONTACT,
	                    NULL AS OUR_CONTACT_TEL,
	                    o.PO_REF,
	                    os.FAO,
	                    os.INVOICE_TYPE,
	                    ISNULL(os.COUNTRY_CODE,o.COUNTRY_CODE) AS DELIVERY_COUNTRY_CODE,
	                    os.CURRENCY AS CURRENCY_CODE,
	                    os.PAYMENT_TERMS,
	                    os.DUE_DATE AS PAYMENT_DUE_DATE,
	                    os.DESPATCH_DATE,
	                    os.FREIGHT_COST,
	                    os.FREIGHT_VAT_RATE,
	                    os.FREIGHT_VAT_AMOUNT,
	                    o.VAT_REG_NO,
                        CASE os.INVOICE_TYPE WHEN @Inland THEN @BasicInland WHEN @NonECInland THEN @BasicInland
                                            WHEN @IntraEC THEN @BasicIntraEC WHEN @IntraECGoods THEN @BasicIntraEC WHEN @IntraECServices THEN @BasicIntraEC
                                             WHEN @Export THEN @BasicExport WHEN @NonECExport THEN @BasicExport END AS BASIC_TAX_TYPE,
	                    os.INVOICE_NOTES
                    FROM
	                    IOP.ORDERS o
	                    INNER JOIN IOP.ORDER_SUB os ON o.COMPANY = os.COMPANY AND o.ORDER_NUMBER = os.ORDER_NUMBER
	                    INNER JOIN IOP.ORDER_SUB_LINES osl ON os.COMPANY = osl.COMPANY AND os.ORDER_NUMBER = osl.ORDER_NUMBER AND os.ORDER_SUB_ID = osl.ORDER_SUB_ID
	                    LEFT JOIN IOP.PRODUCTS p ON osl.COMPANY = p.COMPANY AND osl.PRODUCT_CODE = p.PRODUCT_CODE
	                    LEFT JOIN IOP.USERS u ON o.ORDERED_BY = u.USER_ID AND o.COMPANY = u.COMPANY
	                    LEFT JOIN FMAVIEW.TT4_VIEW_ALL_CO fmau ON u.ZENVIVIA_USER_ID = fmau.TT4_P1 AND o.COMPANY = fmau.TT4_CO
                    WHERE o.COMPANY = @Company
	                    AND  o.ORDER_NUMBER = @ReturnNumber
                        AND os.ORDER_SUB_ID = @OrderSubId")

        Dim cmdInv As SqlClient.SqlCommand = New SqlClient.SqlCommand(InvXmlDoc)

        ' The fallback language follows the company of the logged-in user, not the company in the
        ' key, and is used only when the order has no LANGUAGE_ID.
        Dim DefaultDocLanguage As Languages = Languages.langEnglish
        If gApp.CurrentFMAUser.Company.Language = 1 Then 'Default to German for the DE Company
            DefaultDocLanguage = Languages.langGerman
        End If
        cmdInv.Parameters.AddWithValue("@DefaultLanguage", DefaultDocLanguage)
        cmdInv.Parameters.AddWithValue("@Company", strDocCompany)
        ' @ReturnNumber here carries the 8-character order number and is matched against
        ' o.ORDER_NUMBER.
        cmdInv.Parameters.AddWithValue("@ReturnNumber", strReturnNumber)
        cmdInv.Parameters.AddWithValue("@OrderSubId", intOrderSubId)
        cmdInv.Parameters.AddWithValue("@Inland", IOPOrderInvoiceTypes.oitInland)
        cmdInv.Parameters.AddWithValue("@IntraEC", IOPOrderInvoiceTypes.oitIntraEC)
        cmdInv.Parameters.AddWithValue("@Export", IOPOrderInvoiceTypes.oitExport)
        cmdInv.Parameters.AddWithValue("@NonECInland", IOPOrderInvoiceTypes.oitNonECInland)
        cmdInv.Parameters.AddWithValue("@NonECExport", IOPOrderInvoiceTypes.oitNonECExport)
        cmdInv.Parameters.AddWithValue("@IntraECGoods", IOPOrderInvoiceTypes.oitIntraECGoodsOnly)
        cmdInv.Parameters.AddWithValue("@IntraECServices", IOPOrderInvoiceTypes.oitIntraECServicesOnly)
        cmdInv.Parameters.AddWithValue("@BasicInland", BasicTaxTypes.bttInland)
        cmdInv.Parameters.AddWithValue("@BasicIntraEC", BasicTaxTypes.bttIntraEC)
        cmdInv.Parameters.AddWithValue("@BasicExport", BasicTaxTypes.bttExport)

        Dim dtDetails As DataTable = GetView(cmdInv, Nothing, False).ToTable
        dtDetails.TableName = "InvoiceDetails"
        dsDocs.Tables.Add(dtDetails)

        Dim InvTotalsXmlDoc As XElement = New XElement("sql")
        ' The writer subtracts FREIGHT_COST from this AMOUNT_NET to get the sum of line values.
        ' The stored net and gross totals are therefore taken to include freight.
        InvTotalsXmlDoc.Add("SELECT INVOICE_NET AS AMOUNT_NET,	INVOICE_TOTAL AS AMOUNT_GROSS, VAT AS AMOUNT_VAT
                                                        FROM IOP.ORDER_SUB
                                                        WHERE COMPANY = @Company
	                                                        AND ORDER_NUMBER = @OrderNumber
                                                            AND ORDER_SUB_ID = @OrderSubId")

        Dim cmdInvTotals As SqlClient.SqlCommand = New SqlClient.SqlCommand(InvTotalsXmlDoc)
        cmdInvTotals.Parameters.AddWithValue("@Company", strDocCompany)
        cmdInvTotals.Parameters.AddWithValue("@OrderNumber", strReturnNumber)
        cmdInvTotals.Parameters.AddWithValue("@OrderSubId", intOrderSubId)
        Dim dtTotals As DataTable = GetView(cmdInvTotals, Nothing, False).ToTable
        dtTotals.TableName = "InvoiceTotals"
        dsDocs.Tables.Add(dtTotals)

        Dim VatTotalsXmlDoc As XElement = New XElement("sql")
        ' Per-rate VAT records stored for the order sub. No AMOUNT_GROSS is selected, and the
        ' breakdown writer does not read one.
        VatTotalsXmlDoc.Add("SELECT  VAT_RATE, NET_AMOUNT AS AMOUNT_NET, VAT_AMOUNT AS AMOUNT_VAT
                                                        FROM IOP.ORDER_SUB_VAT
                                                        WHERE COMPANY = @Company
	                                                        AND ORDER_NUMBER = @OrderNumber
                                                            AND ORDER_SUB_ID = @OrderSubId")
        Dim cmdVatTotals As SqlClient.SqlCommand = New SqlClient.SqlCommand(VatTotalsXmlDoc)
        cmdVatTotals.Parameters.AddWithValue("@Company", strDocCompany)
        cmdVatTotals.Parameters.AddWithValue("@OrderNumber", strReturnNumber)
        cmdVatTotals.Parameters.AddWithValue("@OrderSubId", intOrderSubId)
        Dim dtVatTotals As DataTable = GetView(cmdVatTotals, Nothing, False).ToTable
        dtVatTotals.TableName = "VATSummary"
        dsDocs.Tables.Add(dtVatTotals)
        dsDocs.Tables.Add(GenerateIOPGeneralNotes(dtDetails.DefaultView))

        Return dsDocs

    End Function

    ''' <summary>
    ''' Builds the GeneralNotes lines for an order invoice, in this order: title, invoice address,
    ''' delivery details, your and our references, account, invoice number, date, a VAT-treatment
    ''' line with the buyer's VAT number, despatch date, payment terms and invoice notes. Every
    ''' value is read from row 0 only.
    ''' </summary>
    Private Function GenerateIOPGeneralNotes(ByRef dvDocData As DataView) As DataTable

        Dim dtGeneralNotes As New DataTable

        With dvDocData(0)

            Dim DocLangZENVIVIA As String = .Item("INVOICE_LANGUAGE")
            Dim Culture As CultureInfo = LanguageCultureFromFMALanguageCode(DocLangZENVIVIA)
            .Item("INVOICE_LANGUAGE") = DocLangZENVIVIA

            Dim DocCo As String = .Item("COMPANY")
            Dim DateFormat As DateTimeFormatInfo = modFormatting.GetFMADocsDateFormat(DocCo)
            .Item("COMPANY") = DocCo

            With dtGeneralNotes
                .TableName = "GeneralNotes"
                .Columns.Add("GENERAL_NOTE", GetType(String))
                .Rows.Add(LGS("IOPDocInvoice", "INVOICE", TextSuffixes.tsNone, , , , , Culture))
                .Rows.Add(dvDocData(0).Item("INVOICE_ADDRESS"))
                ' The whole delivery block is skipped when ORDER_SUB_STATUS is 5.
                If dvDocData(0).Item("ORDER_SUB_STATUS") <> 5 Then

                    ' Addresses are compared as whole strings, so any difference in spacing or
                    ' line breaks counts as a separate delivery address. An identical address adds
                    ' only the FAO line, and only when an FAO is present.
                    If dvDocData(0).Item("INVOICE_ADDRESS") = dvDocData(0).Item("DELIVERY_ADDRESS") Then

                        ' ToString of a DBNull FAO gives an empty string, so a missing FAO simply
                        ' adds nothing.
                        If dvDocData(0).Item("FAO").ToString.Length > 0 Then
                            ' Language code 1 gets the translated FAO label. Every other language
                            ' gets fixed English text instead of an LGS lookup.
                            If dvDocData(0).Item("INVOICE_LANGUAGE") = 1 Then
                                .Rows.Add(LGS("IOPDocFAO", "zu Händen von:", TextSuffixes.tsNone, , , , , Culture) & vbCrLf & dvDocData(0).Item("FAO"))
                            Else
                                .Rows.Add("Shipped for the attention of:" & vbCrLf & dvDocData(0).Item("FAO"))
                            End If
                        End If

                    Else
                        ' A differing delivery address becomes one multi-line note, with the FAO
                        ' appended after a blank line.
                        Dim strDelivery As String = LGS("IOPDocDeliveryAddress", "Shipped to:", TextSuffixes.tsNone, , , , , Culture) & vbCrLf & dvDocData(0).Item("DELIVERY_ADDRESS")
                        If dvDocData(0).Item("FAO").ToString.Length > 0 Then
                            strDelivery = strDelivery & vbCrLf & vbCrLf & LGS("IOPDocFAO", "zu Händen von:", TextSuffixes.tsNone, , , , , Culture) & " " & dvDocData(0).Item("FAO")
                        End If
                        .Rows.Add(strDelivery)
                    End If
                End If
                .Rows.Add(LGS("IOPDocYourRef", "Your Ref.", TextSuffixes.tsNone, , , , , Culture) & " " & dvDocData(0).Item("PO_REF"))
                ' Our reference shows ORDER_NUMBER split 2-6, then the sub-ID as two digits: order
                ' "12345678", sub 3 gives "12-345678-03". An order number shorter than 8
                ' characters throws.
                .Rows.Add(LGS("IOPDocOurRef", "Our Ref.", TextSuffixes.tsNone, , , , , Culture) & " " & dvDocData(0).Item("ORDER_NUMBER").ToString.Substring(0, 2) & "-" & dvDocData(0).Item("ORDER_NUMBER").ToString.Substring(2, 6) & "-" & CInt(dvDocData(0).Item("ORDER_SUB_ID")).ToString("00"))
                ' The account is shown as its first character, a dot, then the rest: "1234567"
                ' gives "1.234567". An empty account throws in Substring.
                .Rows.Add(LGS("IOPDocCustomerNumber", "Account:", TextSuffixes.tsNone, , , , , Culture) & " " & CNullStr(dvDocData(0).Item("ACCOUNT")).Substring(0, 1) & "." & CNullStr(dvDocData(0).Item("ACCOUNT")).Substring(1))
                .Rows.Add(LGS("IOPDocInvoiceNumber", "Invoice No.", TextSuffixes.tsNone, , , , , Culture) & " " & dvDocData(0).Item("INVOICE_NO"))
                .Rows.Add(LGS("IOPDocInvoiceDate", "Date", TextSuffixes.tsNone, , , , , Culture) & " " & Format(dvDocData(0).Item("INVOICE_DATE"), DateFormat.ShortDatePattern))
                ' The VAT-treatment line names the kind of supply and appends the buyer's VAT
                ' number. Both export types get a plain "Export" line. Inland and non-EC inland
                ' add nothing.
                If dvDocData(0).Item("INVOICE_TYPE") = IOPOrderInvoiceTypes.oitIntraECServicesOnly Then
                    .Rows.Add(LGS("IOPDocVATRegNo_IntraECService", "Intra-EC Service for:", TextSuffixes.tsNone, , , , , Culture) & " " & dvDocData(0).Item("VAT_REG_NO"))
                ElseIf dvDocData(0).Item("INVOICE_TYPE") = IOPOrderInvoiceTypes.oitIntraECGoodsOnly Then
                    .Rows.Add(LGS("IOPDocVATRegNo_IntraECGoods", "Intra-EC Supply to:", TextSuffixes.tsNone, , , , , Culture) & " " & dvDocData(0).Item("VAT_REG_NO"))
                ElseIf dvDocData(0).Item("INVOICE_TYPE") = IOPOrderInvoiceTypes.oitIntraEC Then
                    .Rows.Add(LGS("IOPDocVATRegNo_IntraEC", "Intra-EC Supply/Services:", TextSuffixes.tsNone, , , , , Culture) & " " & dvDocData(0).Item("VAT_REG_NO"))
                ElseIf dvDocData(0).Item("INVOICE_TYPE") = IOPOrderInvoiceTypes.oitExport Or dvDocData(0).Item("INVOICE_TYPE") = IOPOrderInvoiceTypes.oitNonECExport Then
                    .Rows.Add(LGS("IOPDocExport", "Export", TextSuffixes.tsNone, , , , , Culture))
                End If

                If CNullStr(dvDocData(0).Item("DESPATCH_DATE")).Trim.Length > 0 Then
                    .Rows.Add(LGS("litInvDocDespatchDate", "litInvDocDespatchDate", TextSuffixes.tsNone, , , , , Culture) & " " & Format(dvDocData(0).Item("DESPATCH_DATE"), DateFormat.ShortDatePattern))
                End If
                If CNullStr(dvDocData(0).Item("PAYMENT_TERMS")).Trim.Length > 0 Then
                    ' Payment terms are added as stored, with no label in front.
                    .Rows.Add(dvDocData(0).Item("PAYMENT_TERMS"))
                End If
                If CNullStr(dvDocData(0).Item("INVOICE_NOTES")).Trim.Length > 0 Then
                    .Rows.Add(LGS("IOPDocNote", "Note", TextSuffixes.tsNone, , , , , Culture) & vbCrLf & dvDocData(0).Item("INVOICE_NOTES"))
                End If
            End With
        End With
        Return dtGeneralNotes
    End Function

    ''' <summary>
    ''' Loads one IOP return as a credit note: company (3) plus return number (6). DOC_TYPE is 381.
    ''' Each return line is joined to the order sub it came from, so one credit note can cover lines
    ''' from several original invoices. The SO_ columns carried on each row make the writer add
    ''' per-line "Re:" text. The extra RelatedInvoices table makes it add references to the original
    ''' invoices.
    ''' </summary>
    Private Function GetIOPCreditNoteData(ByRef OrderId As String) As DataSet

        'Generate the ZUGFeRD as a PDF attachment for the specified IOP Invoice
        Dim dsDocs As New DataSet

        Dim strDocCompany As String = OrderId.Substring(0, 3)
        ' Everything after the company code is the return number, so the 9-character key check in
        ' AddZUGFeRDAttachment gives a 6-character number.
        Dim strReturnNumber As String = OrderId.Substring(3)
        Dim InvXmlDoc As XElement = New XElement("sql")
        ' Payment terms, due date and despatch date are selected as NULL. As a result the writer
        ' emits no payment terms block and dates any delivery event with the credit note date.
        ' OUR_CONTACT is NULL, so no seller contact is written. The language is always the
        ' default, since no return language is read. Inner joins drop any return line whose order
        ' or order sub is missing.
        InvXmlDoc.Add("SELECT
	r.RETURN_NUMBER AS INVOICE_NO,
	r.RETURN_NUMBER,
	@DefaultLanguage AS INVOICE_LANGUAGE,
	r.COMPANY,
	r.ACCOUNT,
	381 AS DOC_TYPE,
	r.RETURN_DATE AS INVOICE_DATE,
	rl.LINE_VALUE AS AMOUNT_NET,
	p.PRODUCT_NAME AS NARRATIVE,
	rl.UNIT_PRICE AS UNIT_AMOUNT_NET,
	p.ISSUE_UNIT_ID AS UNIT_OF_MEASURE,
	p.PRODUCT_NAME,
	p.PRODUCT_DESC,
	p.PRODUCT_CODE,
	rl.DISCOUNT,
	rl.LINE_VALUE,
	rl.VAT_RATE,
	rl.QUANTITY AS LINE_QTY,
	r.INVOICE_ADDRESS,
	r.DELIVERY_ADDRESS,
	NULL AS OUR_CONTACT,
	NULL AS OUR_CONTACT_TEL,
	r.CUST_REF AS PO_REF,
	os.FAO,
	r.INVOICE_TYPE,
	ISNULL(os.COUNTRY_CODE,o.COUNTRY_CODE) AS DELIVERY_COUNTRY_CODE,
	r.CURRENCY AS CURRENCY_CODE,
	NULL AS PAYMENT_TERMS,
	NULL AS PAYMENT_DUE_DATE,
	NULL DESPATCH_DATE,
	r.FREIGHT_COST AS FREIGHT_COST,
	r.FREIGHT_VAT_RATE AS FREIGHT_VAT_RATE,
	r.FREIGHT_VAT_AMOUNT AS FREIGHT_VAT_AMOUNT,
	r.VAT_REG_NO,
    CASE r.INVOICE_TYPE WHEN @Inland THEN @BasicInland WHEN @NonECInland THEN @BasicInland
                        WHEN @IntraEC THEN @BasicIntraEC WHEN @IntraECGoods THEN @BasicIntraEC WHEN @IntraECServices THEN @BasicIntraEC
                            WHEN @Export THEN @BasicExport WHEN @NonECExport THEN @BasicExport END AS BASIC_TAX_TYPE,
	os.INVOICE_NUMBER AS SO_INV_NO,
	os.INVOICE_DATE AS SO_INV_DATE,
	os.ORDER_NUMBER AS SO_ORDER_NO,
	os.ORDER_SUB_ID AS SO_ORDER_SUB_ID,
	rl.RETURN_REASON,
	r.RETURN_NOTES
FROM
	IOP.RETURNS r
	INNER JOIN IOP.RETURN_LINES rl ON r.COMPANY = rl.COMPANY AND r.RETURN_NUMBER = rl.RETURN_NUMBER
	INNER JOIN IOP.ORDER_SUB os ON rl.COMPANY = os.COMPANY AND rl.ORDER_NUMBER = os.ORDER_NUMBER AND rl.ORDER_SUB_ID = os.ORDER_SUB_ID
	INNER JOIN IOP.ORDERS o ON rl.COMPANY = o.COMPANY AND rl.ORDER_NUMBER = o.ORDER_NUMBER
	LEFT JOIN IOP.PRODUCTS p ON rl.COMPANY = p.COMPANY AND rl.PRODUCT_CODE = p.PRODUCT_CODE
WHERE r.COMPANY = @Company
	AND  r.RETURN_NUMBER = @ReturnNumber")

        Dim cmdInv As SqlClient.SqlCommand = New SqlClient.SqlCommand(InvXmlDoc)

        ' Same rule as for order invoices: a German default when the current user's company
        ' language is 1, otherwise English. Here it is the only language source.
        Dim DefaultDocLanguage As Languages = Languages.langEnglish
        If gApp.CurrentFMAUser.Company.Language = 1 Then 'Default to German for the DE Company
            DefaultDocLanguage = Languages.langGerman
        End If
        cmdInv.Parameters.AddWithValue("@DefaultLanguage", DefaultDocLanguage)
        cmdInv.Parameters.AddWithValue("@Company", strDocCompany)
        cmdInv.Parameters.AddWithValue("@ReturnNumber", strReturnNumber)
        cmdInv.Parameters.AddWithValue("@Inland", IOPOrderInvoiceTypes.oitInland)
        cmdInv.Parameters.AddWithValue("@IntraEC", IOPOrderInvoiceTypes.oitIntraEC)
        cmdInv.Parameters.AddWithValue("@Export", IOPOrderInvoiceTypes.oitExport)
        cmdInv.Parameters.AddWithValue("@NonECInland", IOPOrderInvoiceTypes.oitNonECInland)
        cmdInv.Parameters.AddWithValue("@NonECExport", IOPOrderInvoiceTypes.oitNonECExport)
        cmdInv.Parameters.AddWithValue("@IntraECGoods", IOPOrderInvoiceTypes.oitIntraECGoodsOnly)
        cmdInv.Parameters.AddWithValue("@IntraECServices", IOPOrderInvoiceTypes.oitIntraECServicesOnly)
        cmdInv.Parameters.AddWithValue("@BasicInland", BasicTaxTypes.bttInland)
        cmdInv.Parameters.AddWithValue("@BasicIntraEC", BasicTaxTypes.bttIntraEC)
        cmdInv.Parameters.AddWithValue("@BasicExport", BasicTaxTypes.bttExport)

        Dim dtDetails As DataTable = GetView(cmdInv, Nothing, False).ToTable
        dtDetails.TableName = "InvoiceDetails"
        dsDocs.Tables.Add(dtDetails)

        Dim InvTotalsXmlDoc As XElement = New XElement("sql")
        ' Stored totals of the return, read from the same row that identifies it.
        InvTotalsXmlDoc.Add("SELECT RETURN_NET AS AMOUNT_NET,	RETURN_TOTAL AS AMOUNT_GROSS, VAT AS AMOUNT_VAT
                                                        FROM IOP.RETURNS
                                                        WHERE COMPANY = @Company
	                                                        AND RETURN_NUMBER = @ReturnNumber")

        Dim cmdInvTotals As SqlClient.SqlCommand = New SqlClient.SqlCommand(InvTotalsXmlDoc)
        cmdInvTotals.Parameters.AddWithValue("@Company", strDocCompany)
        cmdInvTotals.Parameters.AddWithValue("@ReturnNumber", strReturnNumber)
        Dim dtTotals As DataTable = GetView(cmdInvTotals, Nothing, False).ToTable
        dtTotals.TableName = "InvoiceTotals"
        dsDocs.Tables.Add(dtTotals)

        Dim VatTotalsXmlDoc As XElement = New XElement("sql")
        ' Stored per-rate VAT records of the return; each becomes one breakdown entry.
        VatTotalsXmlDoc.Add("SELECT  VAT_RATE, NET_AMOUNT AS AMOUNT_NET, VAT_AMOUNT AS AMOUNT_VAT
                                                        FROM IOP.RETURN_VAT
                                                        WHERE COMPANY = @Company
	                                                        AND RETURN_NUMBER = @ReturnNumber")
        Dim cmdVatTotals As SqlClient.SqlCommand = New SqlClient.SqlCommand(VatTotalsXmlDoc)
        cmdVatTotals.Parameters.AddWithValue("@Company", strDocCompany)
        cmdVatTotals.Parameters.AddWithValue("@ReturnNumber", strReturnNumber)
        Dim dtVatTotals As DataTable = GetView(cmdVatTotals, Nothing, False).ToTable
        dtVatTotals.TableName = "VATSummary"
        dsDocs.Tables.Add(dtVatTotals)

        Dim RelInvXmlDoc As XElement = New XElement("sql")
        ' GROUP BY yields each distinct original invoice number and date once, however many return
        ' lines refer to it. Each pair is written as an IssuerAssignedID and date under
        ' InvoiceReferencedDocument.
        RelInvXmlDoc.Add("SELECT
	                                                        rl.INVOICE_NUMBER,
	                                                        rl.INVOICE_DATE
                                                        FROM
	                                                        IOP.RETURNS r
	                                                        INNER JOIN IOP.RETURN_LINES rl ON r.COMPANY = rl.COMPANY AND r.RETURN_NUMBER = rl.RETURN_NUMBER
                                                        WHERE r.COMPANY = @Company
	                                                        AND  r.RETURN_NUMBER = @ReturnNumber
                                                        GROUP BY
	                                                        rl.INVOICE_NUMBER,
	                                                        rl.INVOICE_DATE")
        Dim cmdRelInv As SqlClient.SqlCommand = New SqlClient.SqlCommand(RelInvXmlDoc)
        cmdRelInv.Parameters.AddWithValue("@Company", strDocCompany)
        cmdRelInv.Parameters.AddWithValue("@ReturnNumber", strReturnNumber)
        Dim dtRelInv As DataTable = GetView(cmdRelInv, Nothing, False).ToTable
        dtRelInv.TableName = "RelatedInvoices"
        dsDocs.Tables.Add(dtRelInv)

        dsDocs.Tables.Add(GenerateIOPCreditNoteGeneralNotes(dtDetails.DefaultView))

        Return dsDocs

    End Function

    ''' <summary>
    ''' Builds the GeneralNotes lines for a credit note: title, invoice address, original delivery
    ''' address when different, your reference, account, credit note number, date, VAT-treatment
    ''' line and return notes. There is no FAO, our reference, despatch date or payment terms line.
    ''' Every value comes from row 0 only.
    ''' </summary>
    Private Function GenerateIOPCreditNoteGeneralNotes(ByRef dvDocData As DataView) As DataTable

        Dim dtGeneralNotes As New DataTable

        With dvDocData(0)

            Dim DocLangZENVIVIA As String = .Item("INVOICE_LANGUAGE")
            Dim Culture As CultureInfo = LanguageCultureFromFMALanguageCode(DocLangZENVIVIA)
            .Item("INVOICE_LANGUAGE") = DocLangZENVIVIA

            Dim DocCo As String = .Item("COMPANY")
            Dim DateFormat As DateTimeFormatInfo = modFormatting.GetFMADocsDateFormat(DocCo)
            .Item("COMPANY") = DocCo

            With dtGeneralNotes
                .TableName = "GeneralNotes"
                .Columns.Add("GENERAL_NOTE", GetType(String))
                .Rows.Add(LGS("IOPDocCreditNote", "CREDIT NOTE", TextSuffixes.tsNone, , , , , Culture))
                .Rows.Add(dvDocData(0).Item("INVOICE_ADDRESS"))
                ' The original delivery address is shown only when it differs from the invoice
                ' address, compared as whole strings.
                If dvDocData(0).Item("INVOICE_ADDRESS") <> dvDocData(0).Item("DELIVERY_ADDRESS") Then
                    .Rows.Add(LGS("IOPDocDeliveryAddressOrig", "Original Delivery Address:", TextSuffixes.tsNone, , , , , Culture) & vbCrLf & dvDocData(0).Item("DELIVERY_ADDRESS"))
                End If
                .Rows.Add(LGS("IOPDocYourRef", "Your Ref.", TextSuffixes.tsNone, , , , , Culture) & " " & dvDocData(0).Item("PO_REF"))
                .Rows.Add(LGS("IOPDocCustomerNumber", "Account:", TextSuffixes.tsNone, , , , , Culture) & " " & CNullStr(dvDocData(0).Item("ACCOUNT")).Substring(0, 1) & "." & CNullStr(dvDocData(0).Item("ACCOUNT")).Substring(1))
                .Rows.Add(LGS("IOPDocCreditNoteNumber", "Invoice No.", TextSuffixes.tsNone, , , , , Culture) & " " & dvDocData(0).Item("INVOICE_NO"))
                .Rows.Add(LGS("IOPDocCreditNoteDate", "Date", TextSuffixes.tsNone, , , , , Culture) & " " & Format(dvDocData(0).Item("INVOICE_DATE"), DateFormat.ShortDatePattern))
                If dvDocData(0).Item("INVOICE_TYPE") = IOPOrderInvoiceTypes.oitIntraECServicesOnly Then
                    .Rows.Add(LGS("IOPDocVATRegNo_IntraECService", "Intra-EC Service for:", TextSuffixes.tsNone, , , , , Culture) & " " & dvDocData(0).Item("VAT_REG_NO"))
                ElseIf dvDocData(0).Item("INVOICE_TYPE") = IOPOrderInvoiceTypes.oitIntraECGoodsOnly Then
                    .Rows.Add(LGS("IOPDocVATRegNo_IntraECGoods", "Intra-EC Supply to:", TextSuffixes.tsNone, , , , , Culture) & " " & dvDocData(0).Item("VAT_REG_NO"))
                ElseIf dvDocData(0).Item("INVOICE_TYPE") = IOPOrderInvoiceTypes.oitIntraEC Then
                    .Rows.Add(LGS("IOPDocVATRegNo_IntraEC", "Intra-EC Supply/Services:", TextSuffixes.tsNone, , , , , Culture) & " " & dvDocData(0).Item("VAT_REG_NO"))
                ElseIf dvDocData(0).Item("INVOICE_TYPE") = IOPOrderInvoiceTypes.oitExport Or dvDocData(0).Item("INVOICE_TYPE") = IOPOrderInvoiceTypes.oitNonECExport Then
                    .Rows.Add(LGS("IOPDocExport", "Export", TextSuffixes.tsNone, , , , , Culture))
                End If
                If CNullStr(dvDocData(0).Item("RETURN_NOTES")).Trim.Length > 0 Then
                    ' Return notes are trimmed before adding, so trailing blank lines in the
                    ' stored text do not reach the XML.
                    .Rows.Add(LGS("IOPDocNote", "Note", TextSuffixes.tsNone, , , , , Culture) & vbCrLf & dvDocData(0).Item("RETURN_NOTES").ToString.Trim)
                End If
            End With
        End With
        Return dtGeneralNotes

    End Function

    ''' <summary>
    ''' Formats with the invariant culture, so the separator is always "." and there is never a
    ''' thousands separator, which the XML amounts need. With 2 places the mask is "#0.00": 1234.5
    ''' gives "1234.50", 0.5 gives "0.50", -3 gives "-3.00". With 4 places 9.123456 gives "9.1235".
    ''' With 0 places CInt rounds first, using banker's rounding, so 2.5 gives "2". DBNull input
    ''' throws in the conversion.
    ''' </summary>
    Private Function FormatToDecimalPlaces(ByVal Value As Object, ByVal DecPlaces As Integer) As String
        Dim strVal As String
        Dim strMask As String = "#0"
        If DecPlaces > 0 Then
            strMask = strMask & "." & StrDup(DecPlaces, "0")
            strVal = CDec(Value).ToString(strMask, CultureInfo.InvariantCulture)
        Else
            strVal = CInt(Value).ToString(strMask, CultureInfo.InvariantCulture)
        End If
        Return strVal

    End Function

    ''' <summary>
    ''' Writes the whole CrossIndustryInvoice and returns it as UTF-8 bytes. Header values come from
    ''' row 0 of InvoiceDetails. Line items come from every detail row with an AMOUNT_NET. Totals
    ''' come from row 0 of InvoiceTotals, and the tax breakdown from VATSummary. Elements are
    ''' written in schema sequence with paired Start/End calls, so moving a block or dropping one
    ''' End call yields a misnested or invalid document.
    ''' </summary>
    Private Function GenerateZUGFeRDXMLFile(ByRef dsDocData As DataSet) As Byte()
        Dim dvInvoiceDetails As DataView = dsDocData.Tables("InvoiceDetails").DefaultView
        Dim dvInvoiceTotals As DataView = dsDocData.Tables("InvoiceTotals").DefaultView
        Dim dvVATSummary As DataView = dsDocData.Tables("VATSummary").DefaultView


        ' Bank rows for payment means, looked up by the invoice's company.
        Dim dvZENVIVIAPaymentDetails As DataView = ZENVIVIAPaymentDetails(dvInvoiceDetails(0).Item("COMPANY"))
        ' The seller's own name, address, e-mail and VAT number come from the account with code
        ' "0000000" in the invoice's company.
        Dim dvAccount As DataView = GetAccount("0000000", dvInvoiceDetails(0).Item("COMPANY"))
        ' The buyer's customer record supplies the fallback delivery country, the buyer reference
        ' and the default VAT number. It also supplies a postcode, which GetBuyerInvoiceAddress
        ' does not write.
        Dim dvZENVIVIACustomerData As DataView = GetAccount(dvInvoiceDetails(0).Item("ACCOUNT").ToString, dvInvoiceDetails(0).Item("COMPANY"))

        Dim dvGeneralNotes As DataView = dsDocData.Tables("GeneralNotes").DefaultView
        Dim dvRelatedInvoices As DataView = Nothing
        If dsDocData.Tables.Contains("RelatedInvoices") Then
            dvRelatedInvoices = dsDocData.Tables("RelatedInvoices").DefaultView
        End If

        'XML File Intro
        Dim strDeliveryCountryCode As String = CNullStr(dvInvoiceDetails(0).Item("DELIVERY_COUNTRY_CODE"))
        ' With no delivery country on the invoice (always the case for sales invoicing, which
        ' selects NULL), the customer's country is used instead. This code feeds every tax
        ' category decision and the ShipTo country.
        If strDeliveryCountryCode.Length = 0 Then
            strDeliveryCountryCode = dvZENVIVIACustomerData(0).Item("Country")
        End If
        ' Converting BASIC_TAX_TYPE to the enum throws when the loader's CASE produced NULL for an
        ' unmapped VAT style or invoice type.
        Dim BasicTaxType As BasicTaxTypes = dvInvoiceDetails(0).Item("BASIC_TAX_TYPE")

        ' Culture for the LGS labels written into line descriptions and the freight reason.
        Dim LangCulture As CultureInfo = LanguageCultureFromFMALanguageCode(dvInvoiceDetails(0).Item("INVOICE_LANGUAGE"))
        Dim DocDateFormat As DateTimeFormatInfo = modFormatting.GetFMADocsDateFormat(dvInvoiceDetails(0).Item("COMPANY"))

        'PDF Unit Test Sample https://www.pdfa.org/wp-content/uploads/2018/06/ZUGFeRD-infrastructure-test-data-profile-EN16931-V1.1.pdf

        Dim XMLSettings As New XmlWriterSettings()
        Dim XMLBuffer As New StringBuilder
        Dim memStream As New MemoryStream
        ' Tab indentation and one attribute per line only change layout. The Encoding setting
        ' fixes both the declared encoding and the bytes written to memStream.
        XMLSettings.Indent = True
        XMLSettings.IndentChars = (vbTab)
        XMLSettings.NewLineOnAttributes = True
        XMLSettings.Encoding = Encoding.UTF8

        Dim writer As XmlWriter = XmlWriter.Create(memStream, XMLSettings)

        'XML Doc Intro
        writer.WriteStartDocument()
        ' The root element declares rsm. Declaring qdt, ram and udt here lets every later call
        ' that passes Nothing as namespace resolve its prefix from scope; an undeclared prefix
        ' would make those calls throw.
        writer.WriteStartElement("rsm", "CrossIndustryInvoice", "urn:un:unece:uncefact:data:standard:CrossIndustryInvoice:100")
        writer.WriteAttributeString("xmlns", "qdt", Nothing, "urn:un:unece:uncefact:data:standard:QualifiedDataType:100")
        writer.WriteAttributeString("xmlns", "ram", Nothing, "urn:un:unece:uncefact:data:standard:ReusableAggregateBusinessInformationEntity:100")
        writer.WriteAttributeString("xmlns", "xs", Nothing, "http://www.w3.org/2001/XMLSchema-instance")
        writer.WriteAttributeString("xmlns", "udt", Nothing, "urn:un:unece:uncefact:data:standard:UnqualifiedDataType:100")

        'Exchanged Doc Context
        writer.WriteStartElement("rsm", "ExchangedDocumentContext", Nothing)
        writer.WriteStartElement("ram", "GuidelineSpecifiedDocumentContextParameter", Nothing)
        ' This guideline ID names the EN 16931 profile, the same level set on the PDF in
        ' AddZUGFeRDAttachment.
        writer.WriteElementString("ram", "ID", Nothing, "urn:cen.eu:en16931:2017")
        writer.WriteEndElement()
        writer.WriteEndElement()

        'Exchanged Doc
        writer.WriteStartElement("rsm", "ExchangedDocument", Nothing)
        ' INVOICE_NO becomes the document ID. For sales invoicing it is the voucher group, a
        ' hyphen, then the voucher number.
        writer.WriteElementString("ram", "ID", Nothing, dvInvoiceDetails(0).Item("INVOICE_NO"))

        ' DOC_TYPE is NULL only for sales invoicing, where the voucher group decides the code. IOP
        ' rows carry 380 or 381 directly. strDocType is used again later: "381" dates the delivery
        ' event with the invoice date and suppresses payment means.
        Dim strDocType As String = ""
        'normally passed from IOP
        If IsDBNull(dvInvoiceDetails(0).Item("DOC_TYPE")) Then
            strDocType = GetZUGFeRDDocType(dvInvoiceDetails(0).Item("VOUCHER_GROUP"))
        Else
            strDocType = dvInvoiceDetails(0).Item("DOC_TYPE")
        End If
        writer.WriteElementString("ram", "TypeCode", Nothing, strDocType) '380: Handelsrechnung  –  ein Rechnungsdokument 
        '381: Gutschrift  –  ein Dokument zur Erstattung von geleisteten Zahlungen 
        '383: Belastungsanzeige 
        writer.WriteStartElement("ram", "IssueDateTime", Nothing)
        ' Format 102 writes the date as eight digits: year, month, day.
        writer.WriteStartElement("udt", "DateTimeString", Nothing)
        writer.WriteAttributeString("format", "102")
        writer.WriteString(Format(dvInvoiceDetails(0).Item("INVOICE_DATE"), "yyyyMMdd"))
        writer.WriteEndElement()
        writer.WriteEndElement()
        ' Every GeneralNotes row becomes one IncludedNote, in table order, inside
        ' ExchangedDocument.
        If dvGeneralNotes.Count > 0 Then
            For Each drNote As DataRowView In dvGeneralNotes
                AddZUGFeRD_IncludedNote(writer, drNote.Item(0).ToString)
            Next
        End If
        writer.WriteEndElement()

        'Supply Chain Trade Transaction
        writer.WriteStartElement("rsm", "SupplyChainTradeTransaction", Nothing)

        ' Set once any line's tax category is K. Only then does ApplicableHeaderTradeDelivery get
        ' a ShipTo country and a delivery date.
        Dim bDeliveryCountryRequired As Boolean = False

        ' LineID counts only lines actually written. Rows value, narrative, value get IDs 1 and 2.
        Dim LineNum As Integer = 1 'Do not just assume the sort order from the dataview will match the line num
        For Each drLine As DataRowView In dvInvoiceDetails
            ' Narrative-only rows were already turned into notes and are skipped here.
            If Not IsDBNull(drLine.Item("AMOUNT_NET")) Then
                writer.WriteStartElement("ram", "IncludedSupplyChainTradeLineItem", Nothing)
                writer.WriteStartElement("ram", "AssociatedDocumentLineDocument", Nothing)
                writer.WriteElementString("ram", "LineID", Nothing, LineNum.ToString)
                writer.WriteEndElement()

                writer.WriteStartElement("ram", "SpecifiedTradeProduct", Nothing)
                ' A seller item ID is written only when PRODUCT_CODE is present. Sales invoicing
                ' always selects NULL, so its lines carry a name only.
                If Not IsDBNull(drLine.Item("PRODUCT_CODE")) Then
                    writer.WriteElementString("ram", "SellerAssignedID", Nothing, drLine.Item("PRODUCT_CODE"))
                End If
                writer.WriteElementString("ram", "Name", Nothing, drLine.Item("PRODUCT_NAME"))
                Dim strLineDetails As String = ""
                If Not IsDBNull(drLine.Item("PRODUCT_DESC")) Then
                    strLineDetails = strLineDetails & drLine.Item("PRODUCT_DESC")
                End If
                ' Only credit-note rows have the SO_INV_NO column. Each credit-note line
                ' description therefore gets: the original order formatted like "12-345678-03",
                ' the original invoice number and date, and the return reason, after any product
                ' description. An SO_ORDER_NO shorter than 8 characters throws.
                If drLine.Row.Table.Columns.Contains("SO_INV_NO") Then
                    strLineDetails = strLineDetails & vbCrLf & "Re: " & LGS("IOPDocSalesOrderNumber", "Sales Order No.", TextSuffixes.tsNone, , , , , LangCulture) & drLine.Item("SO_ORDER_NO").ToString.Substring(0, 2) & "-" & drLine.Item("SO_ORDER_NO").ToString.Substring(2, 6) & "-" & CInt(drLine.Item("SO_ORDER_SUB_ID")).ToString("00") & vbCrLf & LGS("IOPDocInvoiceOriginal", "Invoice No.", TextSuffixes.tsNone, , , , , LangCulture) & "  " & drLine.Item("SO_INV_NO") & ", " & Format(drLine.Item("SO_INV_DATE"), DocDateFormat.ShortDatePattern) & vbCrLf & LGS("IOPDocReturnReason", "Reason", TextSuffixes.tsNone, , , , , LangCulture) & drLine.Item("RETURN_REASON")
                End If
                If strLineDetails.Length > 0 Then
                    writer.WriteElementString("ram", "Description", Nothing, strLineDetails)
                End If
                writer.WriteEndElement()

                writer.WriteStartElement("ram", "SpecifiedLineTradeAgreement", Nothing)
                Dim decSpecificItemDiscount As Decimal = 0
                Dim intDPCount As Integer = 2
                ' A positive DISCOUNT adds a gross price with one allowance, and the net price
                ' equals gross minus allowance. With unit price 10.00, quantity 4 and line value
                ' 36.00, the price after discount is 36 / 4 = 9.00, so the allowance is 10.00 -
                ' 9.00 = 1.00. A line value of 0 makes the allowance the whole unit price, giving
                ' a net price of 0.
                If drLine.Item("DISCOUNT") > 0 Then
                    writer.WriteStartElement("ram", "GrossPriceProductTradePrice", Nothing)
                    If drLine.Item("LINE_VALUE") = 0 Then
                        decSpecificItemDiscount = drLine.Item("UNIT_AMOUNT_NET")
                    Else
                        Dim decPrevPrice As Decimal = drLine.Item("LINE_VALUE") / drLine.Item("LINE_QTY")
                        decSpecificItemDiscount = drLine.Item("UNIT_AMOUNT_NET") - decPrevPrice
                    End If
                    ' Prices are kept to four decimals once a discount applies, because they come
                    ' from division: 100.00 over 3 units is written as 33.3333 rather than rounded
                    ' to cents.
                    intDPCount = 4
                    writer.WriteElementString("ram", "ChargeAmount", Nothing, FormatToDecimalPlaces(drLine.Item("UNIT_AMOUNT_NET"), 4))
                    writer.WriteStartElement("ram", "AppliedTradeAllowanceCharge", Nothing)
                    writer.WriteStartElement("ram", "ChargeIndicator", Nothing)
                    writer.WriteStartElement("udt", "Indicator", Nothing)
                    writer.WriteString("false")
                    writer.WriteEndElement()
                    writer.WriteEndElement()
                    writer.WriteElementString("ram", "ActualAmount", Nothing, FormatToDecimalPlaces(decSpecificItemDiscount, 4))
                    writer.WriteEndElement()
                    writer.WriteEndElement()

                End If

                writer.WriteStartElement("ram", "NetPriceProductTradePrice", Nothing)
                ' Without a discount the allowance stays 0, and the net price is UNIT_AMOUNT_NET
                ' with 2 decimals.
                writer.WriteElementString("ram", "ChargeAmount", Nothing, FormatToDecimalPlaces(drLine.Item("UNIT_AMOUNT_NET") - decSpecificItemDiscount, intDPCount))
                writer.WriteEndElement()

                writer.WriteEndElement()

                writer.WriteStartElement("ram", "SpecifiedLineTradeDelivery", Nothing)
                writer.WriteStartElement("ram", "BilledQuantity", Nothing)
                ' ZUGFeRDUnitOfMeasure returns C62 for every input, so every line is billed in
                ' plain units.
                writer.WriteAttributeString("unitCode", ZUGFeRDUnitOfMeasure(drLine.Item("UNIT_OF_MEASURE")))
                ' Quantity is written with 3 decimals. A negative sales-invoicing line gives
                ' "-1.000".
                writer.WriteString(FormatToDecimalPlaces((drLine.Item("LINE_QTY")), 3))
                writer.WriteEndElement()
                writer.WriteEndElement()

                writer.WriteStartElement("ram", "SpecifiedLineTradeSettlement", Nothing)
                writer.WriteStartElement("ram", "ApplicableTradeTax", Nothing)
                writer.WriteElementString("ram", "TypeCode", Nothing, "VAT")
                ' The category depends on the delivery country, the line's VAT rate and the basic
                ' tax type. The same call is repeated just below to test whether it is K.
                writer.WriteElementString("ram", "CategoryCode", Nothing, GetZUGFeRDTaxType(strDeliveryCountryCode, drLine.Item("VAT_RATE"), BasicTaxType))
                writer.WriteElementString("ram", "RateApplicablePercent", Nothing, FormatToDecimalPlaces(drLine.Item("VAT_RATE"), 2))
                writer.WriteEndElement()
                If ZUGFeRDDeliveryCountryRequired(GetZUGFeRDTaxType(strDeliveryCountryCode, drLine.Item("VAT_RATE"), BasicTaxType)) Then
                    bDeliveryCountryRequired = True
                End If

                writer.WriteStartElement("ram", "SpecifiedTradeSettlementLineMonetarySummation", Nothing)
                ' For sales invoicing LINE_VALUE is AMOUNT_NET itself. It therefore equals
                ' quantity times net price, e.g. -1 times 25.00 gives -25.00.
                writer.WriteElementString("ram", "LineTotalAmount", Nothing, FormatToDecimalPlaces(drLine.Item("LINE_VALUE"), 2))
                writer.WriteEndElement()

                writer.WriteEndElement()
                writer.WriteEndElement()
                LineNum += 1
            End If
        Next

        'Header Trade Agreement
        writer.WriteStartElement("ram", "ApplicableHeaderTradeAgreement", Nothing)

        ' BuyerReference is written only when the customer record has a non-blank AC_REFERENCE.
        If CNullStr(dvZENVIVIACustomerData(0).Item("AC_REFERENCE")).Trim.Length > 0 Then
            writer.WriteElementString("ram", "BuyerReference", Nothing, dvZENVIVIACustomerData(0).Item("AC_REFERENCE"))
        End If

        writer.WriteStartElement("ram", "SellerTradeParty", Nothing)
        ' The seller ID is taken from the same customer AC_REFERENCE value, under the same
        ' non-blank condition.
        If CNullStr(dvZENVIVIACustomerData(0).Item("AC_REFERENCE")).Trim.Length > 0 Then
            writer.WriteElementString("ram", "ID", Nothing, dvZENVIVIACustomerData(0).Item("AC_REFERENCE"))
        End If
        ' The seller name is the first colon-separated part of the "0000000" account's
        ' Name_Address.
        GetCoNameFromZENVIVIAData(dvAccount(0).Item("Name_Address"), writer)
        ' The contact block needs a non-NULL OUR_CONTACT and at least one non-blank item among
        ' contact name, telephone and seller e-mail. Credit notes select OUR_CONTACT as NULL, so
        ' they never get a contact, even when the account has an e-mail.
        If Not IsDBNull(dvInvoiceDetails(0).Item("OUR_CONTACT")) AndAlso (CNullStr(dvInvoiceDetails(0).Item("OUR_CONTACT")).Trim.Length + CNullStr(dvInvoiceDetails(0).Item("OUR_CONTACT_TEL")).Trim.Length + CNullStr(dvAccount(0).Item("Email_ZENVIVIA")).Trim.Length) > 0 Then
            writer.WriteStartElement("ram", "DefinedTradeContact", Nothing)
            If CNullStr(dvInvoiceDetails(0).Item("OUR_CONTACT")).Trim.Length > 0 Then
                writer.WriteElementString("ram", "PersonName", Nothing, dvInvoiceDetails(0).Item("OUR_CONTACT"))
            End If
            If CNullStr(dvInvoiceDetails(0).Item("OUR_CONTACT_TEL")).Trim.Length > 0 Then
                writer.WriteStartElement("ram", "TelephoneUniversalCommunication", Nothing)
                writer.WriteElementString("ram", "CompleteNumber", Nothing, dvInvoiceDetails(0).Item("OUR_CONTACT_TEL"))
                writer.WriteEndElement()
            End If
            If CNullStr(dvAccount(0).Item("Email_ZENVIVIA")).Trim.Length > 0 Then
                writer.WriteStartElement("ram", "EmailURIUniversalCommunication", Nothing)
                writer.WriteElementString("ram", "URIID", Nothing, dvAccount(0).Item("Email_ZENVIVIA"))
                writer.WriteEndElement()
            End If
            writer.WriteEndElement()
        End If

        ' The seller address is built by splitting the account's Name_Address, using that
        ' account's postcode and country.
        GetAddressInfo(dvInvoiceDetails(0).Item("COMPANY"), dvAccount(0).Item("Name_Address"), dvAccount(0).Item("Postcode"), dvAccount(0).Item("Country"), writer)

        ' Passing an empty invoice VAT number makes GetZUGFeRDVATLine use the account's
        ' 17-character VAT field, or write nothing when that field is unusable.
        GetZUGFeRDVATLine(writer, "", CNullStr(dvAccount(0).Item("VAT_Reg_No")))
        writer.WriteEndElement()

        writer.WriteStartElement("ram", "BuyerTradeParty", Nothing)
        ' The buyer ID is the account's first character, a dot, then the next six: "1234567" gives
        ' "1.234567". Fewer than 7 characters throws, and characters past the seventh are dropped.
        writer.WriteElementString("ram", "ID", Nothing, dvInvoiceDetails(0).Item("ACCOUNT").ToString.Substring(0, 1) & "." & dvInvoiceDetails(0).Item("ACCOUNT").ToString.Substring(1, 6))
        ' The buyer name is the first line of the address printed on the invoice, not the customer
        ' record's name.
        WriteCoNameFromInvData(dvInvoiceDetails(0).Item("INVOICE_ADDRESS"), writer)
        If CNullStr(dvInvoiceDetails(0).Item("FAO")).Trim.Length > 0 Then
            writer.WriteStartElement("ram", "DefinedTradeContact", Nothing)
            writer.WriteElementString("ram", "PersonName", Nothing, dvInvoiceDetails(0).Item("FAO"))
            writer.WriteEndElement()
        End If
        'Always use the Voucher address for the Buyer invoice address
        GetBuyerInvoiceAddress(dvInvoiceDetails(0).Item("COMPANY"), dvInvoiceDetails(0).Item("INVOICE_ADDRESS"), dvZENVIVIACustomerData(0).Item("Postcode"), dvZENVIVIACustomerData(0).Item("Country"), dvAccount(0).Item("Country"), writer)
        ' The VAT number on the invoice takes precedence. The customer record's default number is
        ' used only when the invoice has none.
        GetZUGFeRDVATLine(writer, CNullStr(dvInvoiceDetails(0).Item("VAT_REG_NO")), CNullStr(dvZENVIVIACustomerData(0).Item("VAT_Reg_No")))
        writer.WriteEndElement()

        ' A non-blank PO_REF is written as the buyer's order reference.
        If CNullStr(dvInvoiceDetails(0).Item("PO_REF")).Trim.Length > 0 Then
            writer.WriteStartElement("ram", "BuyerOrderReferencedDocument", Nothing)
            writer.WriteElementString("ram", "IssuerAssignedID", Nothing, dvInvoiceDetails(0).Item("PO_REF"))
            writer.WriteEndElement()
        End If

        writer.WriteEndElement()

        'Delivery
        writer.WriteStartElement("ram", "ApplicableHeaderTradeDelivery", Nothing)
        ' Only documents with a category K line get a delivery party and date. All others write an
        ' empty ApplicableHeaderTradeDelivery element.
        If bDeliveryCountryRequired Then
            writer.WriteStartElement("ram", "ShipToTradeParty", Nothing)
            writer.WriteStartElement("ram", "PostalTradeAddress", Nothing)
            writer.WriteElementString("ram", "CountryID", Nothing, strDeliveryCountryCode)
            writer.WriteEndElement() 'ram:PostalTradeAddress
            writer.WriteEndElement() 'ram:ShipToTradeParty

            writer.WriteStartElement("ram", "ActualDeliverySupplyChainEvent", Nothing)
            writer.WriteStartElement("ram", "OccurrenceDateTime", Nothing)
            writer.WriteStartElement("udt", "DateTimeString", Nothing)
            writer.WriteAttributeString("format", "102")
            ' Credit notes have no despatch date (selected as NULL), so their delivery event uses
            ' the credit note date. Other documents use DESPATCH_DATE, which for sales invoicing
            ' already falls back to the voucher date.
            If strDocType.Equals("381") Then
                writer.WriteString(Format(dvInvoiceDetails(0).Item("INVOICE_DATE"), "yyyyMMdd"))
            Else
                writer.WriteString(Format(dvInvoiceDetails(0).Item("DESPATCH_DATE"), "yyyyMMdd"))
            End If

            writer.WriteEndElement() 'udt:DateTimeString
            writer.WriteEndElement() 'ram:OccurrenceDateTime
            writer.WriteEndElement() 'ram:ActualDeliverySupplyChainEvent

        End If
        writer.WriteEndElement() 'ram:ApplicableHeaderTradeDelivery

        'Header Trade Settlement
        writer.WriteStartElement("ram", "ApplicableHeaderTradeSettlement", Nothing)
        ' The payment reference is the formatted account, " / ", then the invoice number, e.g.
        ' "1.234567 / A-100". An account shorter than 7 characters throws here too.
        writer.WriteElementString("ram", "PaymentReference", Nothing,
                                  dvInvoiceDetails(0).Item("ACCOUNT").ToString.Substring(0, 1) & "." & dvInvoiceDetails(0).Item("ACCOUNT").ToString.Substring(1, 6) & " / " &
                                  dvInvoiceDetails(0).Item("INVOICE_NO"))
        writer.WriteElementString("ram", "InvoiceCurrencyCode", Nothing, dvInvoiceDetails(0).Item("CURRENCY_CODE"))

        ' Payment means are left out for credit notes (type 381) and when no bank rows exist.
        ' GetPaymentDetails additionally requires name, IBAN and BIC to all be present.
        If dvZENVIVIAPaymentDetails.Count > 0 AndAlso strDocType.Equals("381") = False Then
            GetPaymentDetails(writer, dvZENVIVIAPaymentDetails)
        End If

        ' The breakdown uses the same delivery country and basic tax type as the lines, so a rate
        ' gets the same category code in header and lines.
        GetZUGFeRDVATBreakdown(writer, strDeliveryCountryCode, dvVATSummary, BasicTaxType)

        ' Freight becomes a document-level charge only when FREIGHT_COST is present and above
        ' zero; sales invoicing selects NULL, so it never applies there. The basis and actual
        ' amount are both the freight cost. The charge's tax category comes from FREIGHT_VAT_RATE
        ' by the same rules as the lines.
        If Not IsDBNull(dvInvoiceDetails(0).Item("FREIGHT_COST")) AndAlso dvInvoiceDetails(0).Item("FREIGHT_COST") > 0 Then
            writer.WriteStartElement("ram", "SpecifiedTradeAllowanceCharge", Nothing)

            writer.WriteStartElement("ram", "ChargeIndicator", Nothing)
            writer.WriteStartElement("udt", "Indicator", Nothing)
            writer.WriteString("true")
            writer.WriteEndElement() 'udt:Indicator
            writer.WriteEndElement() 'ram:ChargeIndicator

            writer.WriteElementString("ram", "BasisAmount", Nothing, FormatToDecimalPlaces(dvInvoiceDetails(0).Item("FREIGHT_COST"), 2))
            writer.WriteElementString("ram", "ActualAmount", Nothing, FormatToDecimalPlaces(dvInvoiceDetails(0).Item("FREIGHT_COST"), 2))
            writer.WriteElementString("ram", "Reason", Nothing, LGS("IOPDocFreight", "IOPDocFreight", TextSuffixes.tsNone, , , , , LangCulture))

            writer.WriteStartElement("ram", "CategoryTradeTax", Nothing)
            writer.WriteElementString("ram", "TypeCode", Nothing, "VAT")
            writer.WriteElementString("ram", "CategoryCode", Nothing, GetZUGFeRDTaxType(strDeliveryCountryCode, dvInvoiceDetails(0).Item("FREIGHT_VAT_RATE"), BasicTaxType))
            writer.WriteElementString("ram", "RateApplicablePercent", Nothing, FormatToDecimalPlaces(dvInvoiceDetails(0).Item("FREIGHT_VAT_RATE"), 2))
            writer.WriteEndElement() 'ram:CategoryTradeTax

            writer.WriteEndElement() 'ram:SpecifiedTradeAllowanceCharge
        End If

        ' The payment terms block is written when either the terms text or the due date is
        ' present. Each child is added only for the value that is present.
        If Not IsDBNull(dvInvoiceDetails(0).Item("PAYMENT_TERMS")) Or Not IsDBNull(dvInvoiceDetails(0).Item("PAYMENT_DUE_DATE")) Then
            writer.WriteStartElement("ram", "SpecifiedTradePaymentTerms", Nothing)
            If Not IsDBNull(dvInvoiceDetails(0).Item("PAYMENT_TERMS")) Then
                writer.WriteElementString("ram", "Description", Nothing, dvInvoiceDetails(0).Item("PAYMENT_TERMS"))
            End If
            If Not IsDBNull(dvInvoiceDetails(0).Item("PAYMENT_DUE_DATE")) Then
                writer.WriteStartElement("ram", "DueDateDateTime", Nothing)
                writer.WriteStartElement("udt", "DateTimeString", Nothing)
                writer.WriteAttributeString("format", "102")
                writer.WriteString(Format(dvInvoiceDetails(0).Item("PAYMENT_DUE_DATE"), "yyyyMMdd"))
                writer.WriteEndElement()
                writer.WriteEndElement()
            End If
            writer.WriteEndElement()
        End If


        writer.WriteStartElement("ram", "SpecifiedTradeSettlementHeaderMonetarySummation", Nothing)
        ' The stored net total minus freight gives the sum of line values. With net 110.00 and
        ' freight 10.00, LineTotalAmount is 100.00, ChargeTotalAmount 10.00 and
        ' TaxBasisTotalAmount 110.00, so lines plus charges equal the tax basis.
        writer.WriteElementString("ram", "LineTotalAmount", Nothing, FormatToDecimalPlaces(dvInvoiceTotals(0).Item("AMOUNT_NET") - CNullDec(dvInvoiceDetails(0).Item("FREIGHT_COST")), 2)) ''Sum of all the Line Value of the invoice 
        If CNullDec(dvInvoiceDetails(0).Item("FREIGHT_COST")) > 0 Then
            writer.WriteElementString("ram", "ChargeTotalAmount", Nothing, FormatToDecimalPlaces(dvInvoiceDetails(0).Item("FREIGHT_COST"), 2))
        End If
        writer.WriteElementString("ram", "TaxBasisTotalAmount", Nothing, FormatToDecimalPlaces(dvInvoiceTotals(0).Item("AMOUNT_NET"), 2)) '(total before VAT)"
        writer.WriteStartElement("ram", "TaxTotalAmount", Nothing)
        ' Only TaxTotalAmount carries a currencyID attribute. The other amounts take their
        ' currency from InvoiceCurrencyCode.
        writer.WriteAttributeString("currencyID", dvInvoiceDetails(0).Item("CURRENCY_CODE"))
        writer.WriteString(FormatToDecimalPlaces(dvInvoiceTotals(0).Item("AMOUNT_VAT"), 2)) ' (total VAT)
        writer.WriteEndElement()
        writer.WriteElementString("ram", "GrandTotalAmount", Nothing, FormatToDecimalPlaces(dvInvoiceTotals(0).Item("AMOUNT_GROSS"), 2))
        ' DuePayableAmount equals the grand total because no prepaid amount is recorded.
        writer.WriteElementString("ram", "DuePayableAmount", Nothing, FormatToDecimalPlaces(dvInvoiceTotals(0).Item("AMOUNT_GROSS"), 2))
        writer.WriteEndElement()

        ' Only credit notes supply RelatedInvoices. Each related invoice gets its own
        ' InvoiceReferencedDocument element with one ID and date.
        If Not dvRelatedInvoices Is Nothing AndAlso dvRelatedInvoices.Count > 0 Then
            For Each drInv As DataRowView In dvRelatedInvoices
                writer.WriteStartElement("ram", "InvoiceReferencedDocument", Nothing)
                writer.WriteElementString("ram", "IssuerAssignedID", Nothing, drInv.Item("INVOICE_NUMBER"))
                writer.WriteStartElement("ram", "FormattedIssueDateTime", Nothing)
                writer.WriteStartElement("qdt", "DateTimeString", Nothing)
                writer.WriteAttributeString("format", "102")
                writer.WriteString(Format(drInv.Item("INVOICE_DATE"), "yyyyMMdd"))
                writer.WriteEndElement()
                writer.WriteEndElement()
                writer.WriteEndElement()
            Next
        End If

        ' These three End calls close, in order, ApplicableHeaderTradeSettlement,
        ' SupplyChainTradeTransaction and the root element.
        writer.WriteEndElement()

        writer.WriteEndElement()

        writer.WriteEndElement()

        ' Flushing before the close pushes buffered XML into memStream. MemoryStream.ToArray still
        ' returns the contents after the stream has been closed.
        writer.Flush()
        memStream.Flush()
        writer.Close()
        memStream.Close()
        Return memStream.ToArray()

    End Function

    ''' <summary>
    ''' Collects the account name, IBAN and BIC by NODE_ID, the 2-character key slice. If several
    ''' rows share an ID, the last one read wins. Payment means are written only when all three
    ''' values are non-empty; otherwise this writes nothing.
    ''' </summary>
    Private Sub GetPaymentDetails(ByRef writer As XmlWriter, ByRef dvZENVIVIAPaymentDetails As DataView)
        Dim strAccountName As String = ""
        Dim strIBANID As String = ""
        Dim strBIC As String = ""
        For Each drData As DataRowView In dvZENVIVIAPaymentDetails
            Select Case drData.Item("NODE_ID")
                Case "01" 'Account Name
                    strAccountName = drData.Item("NODE_VALUE")
                Case "02" 'Account Number
                    strIBANID = drData.Item("NODE_VALUE")
                Case "03" 'BIC
                    strBIC = drData.Item("NODE_VALUE")
            End Select
        Next
        If strAccountName.Length > 0 And strIBANID.Length > 0 And strBIC.Length > 0 Then
            writer.WriteStartElement("ram", "SpecifiedTradeSettlementPaymentMeans", Nothing)
            writer.WriteElementString("ram", "TypeCode", Nothing, "58") 'Payment to bank account
            writer.WriteElementString("ram", "Information", Nothing, "SEPA credit transfer")
            writer.WriteStartElement("ram", "PayeePartyCreditorFinancialAccount", Nothing)
            writer.WriteElementString("ram", "IBANID", Nothing, strIBANID)
            writer.WriteElementString("ram", "AccountName", Nothing, strAccountName)
            writer.WriteEndElement() 'ram:PayeePartyCreditorFinancialAccount

            writer.WriteStartElement("ram", "PayeeSpecifiedCreditorFinancialInstitution", Nothing)
            writer.WriteElementString("ram", "BICID", Nothing, strBIC)
            writer.WriteEndElement() 'ram:PayeeSpecifiedCreditorFinancialInstitution

            writer.WriteEndElement() 'ram:SpecifiedTradeSettlementPaymentMeans
        End If

    End Sub

    ''' <summary>
    ''' Writes one ApplicableTradeTax per VATSummary row: tax amount, exemption reason if any, net
    ''' basis, category and rate, all amounts to 2 decimals. The exemption reason must stay between
    ''' TypeCode and BasisAmount to keep the element order.
    ''' </summary>
    Private Sub GetZUGFeRDVATBreakdown(ByRef writer As XmlWriter, ByRef CustomerCountryCode As String, ByRef dvVATSummary As DataView, ByRef TaxType As BasicTaxTypes)
        'Add Each VAT Summary line
        For Each drvat As DataRowView In dvVATSummary
            writer.WriteStartElement("ram", "ApplicableTradeTax", Nothing)
            writer.WriteElementString("ram", "CalculatedAmount", Nothing, FormatToDecimalPlaces(drvat.Item("AMOUNT_VAT"), 2))
            writer.WriteElementString("ram", "TypeCode", Nothing, "VAT")
            ' Among the categories GetZUGFeRDTaxType returns, only K and G produce a reason; S, Z,
            ' L and M add none.
            AddZUGFeRDVATExemptionReason(GetZUGFeRDTaxType(CustomerCountryCode, drvat.Item("VAT_RATE"), TaxType), writer)
            writer.WriteElementString("ram", "BasisAmount", Nothing, FormatToDecimalPlaces(drvat.Item("AMOUNT_NET"), 2))
            writer.WriteElementString("ram", "CategoryCode", Nothing, GetZUGFeRDTaxType(CustomerCountryCode, drvat.Item("VAT_RATE"), TaxType))
            writer.WriteElementString("ram", "RateApplicablePercent", Nothing, FormatToDecimalPlaces(drvat.Item("VAT_RATE"), 2))
            writer.WriteEndElement()
        Next

    End Sub
    ''' <summary>
    ''' The invoice's VAT number is used first, with spaces removed. Otherwise the customer field
    ''' must be exactly 17 characters: a number in positions 1-15 and a country prefix in positions
    ''' 16-17. For example "123456789" padded to 15, followed by "DE", gives "DE123456789". If
    ''' neither source is usable, no SpecifiedTaxRegistration is written.
    ''' </summary>
    Private Sub GetZUGFeRDVATLine(ByRef writer As XmlWriter, ByRef InvoiceVATRegNo As String, ByRef CustVATRegNo As String)
        Dim strVATRegNo As String = InvoiceVATRegNo.Replace(" ", "")
        'If we have no VAT reg no from the invoice check the buyer's default VAT number
        If strVATRegNo.Length = 0 Then
            If CustVATRegNo.Length = 17 AndAlso CustVATRegNo.Substring(15, 2).Trim.Length > 0 AndAlso CustVATRegNo.Substring(0, 15).Trim.Length > 0 Then
                strVATRegNo = CustVATRegNo.Substring(15, 2).Trim & CustVATRegNo.Substring(0, 15).Trim
            Else
                Exit Sub
            End If
        End If

        writer.WriteStartElement("ram", "SpecifiedTaxRegistration", Nothing)
        writer.WriteStartElement("ram", "ID", Nothing)
        ' schemeID VA marks the ID as a VAT identification number.
        writer.WriteAttributeString("schemeID", "VA")
        writer.WriteString(strVATRegNo)
        writer.WriteEndElement()
        writer.WriteEndElement()

    End Sub

    ''' <summary>
    ''' Splits a colon-delimited Name_Address into: name, Line1-Line3, and three extra parts. The
    ''' limit of 7 keeps further colons inside the last part. TTA_POSTCODE_LINE gives which part
    ''' holds postcode and town, from 2 (Line1) up to 7 (last part). If that part starts with
    ''' Postcode, the postcode is removed and the rest becomes City: Postcode "12345" with part
    ''' "12345 Town" gives City "Town" and an emptied part.
    ''' </summary>
    Private Sub SplitAddress(ByRef ZENVIVIACompany As String, ByRef ZENVIVIA_Name_Address As String, ByRef Postcode As String, ByRef AddressCountry As String, ByRef CoName As String, ByRef City As String, ByRef Line1 As String, ByRef Line2 As String, ByRef Line3 As String)

        Dim strPostcodeLine4 As String = ""
        Dim strPostcodeCounty As String = ""
        Dim strPostcodeCountry As String = ""
        Dim strAddressArray() As String = Split(ZENVIVIA_Name_Address, ":", 7)
        Dim intArrayCount As Integer

        For intArrayCount = 0 To strAddressArray.GetUpperBound(0)
            Select Case intArrayCount
                Case 0
                    CoName = strAddressArray(intArrayCount)
                Case 1
                    Line1 = strAddressArray(intArrayCount)
                Case 2
                    Line2 = strAddressArray(intArrayCount)
                Case 3
                    Line3 = strAddressArray(intArrayCount)
                Case 4
                    strPostcodeLine4 = strAddressArray(intArrayCount)
                Case 5
                    strPostcodeCounty = strAddressArray(intArrayCount)
                Case 6
                    strPostcodeCountry = strAddressArray(intArrayCount)
            End Select
        Next

        Dim XmlDoc As XElement = New XElement("sql")
        ' OleDb uses positional ? markers, so only the order of the two parameters below matters,
        ' company then country code; their names are not matched.
        XmlDoc.Add("SELECT * FROM FMAVIEW.TTA_VIEW_ALL_CO
                                                            WHERE TTA_CO = ? AND TTA_CODE = ?")
        Dim cmdZENVIVIA As OleDb.OleDbCommand = New OleDb.OleDbCommand(XmlDoc)
        cmdZENVIVIA.Parameters.AddWithValue("@ZENVIVIACo", ZENVIVIACompany)
        cmdZENVIVIA.Parameters.AddWithValue("@CountryCode", AddressCountry)

        Dim dvZENVIVIACountry As DataView = GetView(cmdZENVIVIA, False)

        ' No matching country row, or a NULL TTA_POSTCODE_LINE, leaves City empty and every part
        ' untouched.
        If dvZENVIVIACountry.Count > 0 AndAlso IsDBNull(dvZENVIVIACountry(0).Item("TTA_POSTCODE_LINE")) = False Then
            Select Case dvZENVIVIACountry(0).Item("TTA_POSTCODE_LINE")
                Case 2
                    ' Replace removes every occurrence of the postcode in the part, not only the
                    ' leading one.
                    If Line1.Trim.StartsWith(Postcode) Then
                        City = Line1.Replace(Postcode, "").Trim
                        Line1 = ""
                    End If
                Case 3
                    If Line2.Trim.StartsWith(Postcode) Then
                        City = Line2.Replace(Postcode, "").Trim
                        Line2 = ""
                    End If
                Case 4
                    If Line3.Trim.StartsWith(Postcode) Then
                        City = Line3.Replace(Postcode, "").Trim
                        Line3 = ""
                    End If
                Case 5
                    If strPostcodeLine4.Trim.StartsWith(Postcode) Then
                        City = strPostcodeLine4.Replace(Postcode, "").Trim
                        strPostcodeLine4 = ""
                    End If
                Case 6
                    If strPostcodeCounty.Trim.StartsWith(Postcode) Then
                        City = strPostcodeCounty.Replace(Postcode, "").Trim
                        strPostcodeCounty = ""
                    End If
                Case 7
                    If strPostcodeCountry.Trim.StartsWith(Postcode) Then
                        City = strPostcodeCountry.Replace(Postcode, "").Trim
                        strPostcodeCountry = ""
                    End If

            End Select
        End If


        'Postcode line 4
        If strPostcodeCounty.Trim.Length = 0 Then
            ' Each blank slot, checked from the extra parts upward to Line1, pulls every later
            ' value up one place. Line1 "", Line2 "Street", Line3 "" and a fifth part "Town" end
            ' as Line1 "Street", Line2 "Town" and Line3 "".
            strPostcodeCounty = strPostcodeCountry
            strPostcodeCountry = ""
        End If
        If strPostcodeLine4.Trim.Length = 0 Then
            strPostcodeLine4 = strPostcodeCounty
            strPostcodeCounty = strPostcodeCountry
            strPostcodeCountry = ""
        End If

        ' Line3
        If Line3.Trim.Length = 0 Then
            Line3 = strPostcodeLine4
            strPostcodeLine4 = strPostcodeCounty
            strPostcodeCounty = strPostcodeCountry
            strPostcodeCountry = ""
        End If
        ' Line2
        If Line2.Trim.Length = 0 Then
            Line2 = Line3
            Line3 = strPostcodeLine4
            strPostcodeLine4 = strPostcodeCounty
            strPostcodeCounty = strPostcodeCountry
            strPostcodeCountry = ""
        End If

        ' Line1
        If Line1.Trim.Length = 0 Then
            Line1 = Line2
            Line2 = Line3
            Line3 = strPostcodeLine4
            strPostcodeLine4 = strPostcodeCounty
            strPostcodeCounty = strPostcodeCountry
            strPostcodeCountry = ""
        End If

        ' Extra parts still left after shifting are appended to Line3 separated by ", ". Each
        ' later part is considered only when the part before it is non-empty.
        If strPostcodeLine4.Length > 0 Then
            Line3 = Line3 & ", " & strPostcodeLine4
            If strPostcodeCounty.Length > 0 Then
                Line3 = Line3 & ", " & strPostcodeCounty
                If strPostcodeCountry.Length > 0 Then
                    Line3 = Line3 & ", " & strPostcodeCountry
                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' Splitting on CR and then stripping LF handles both CRLF and CR-only line breaks; LF-only
    ''' text stays as one line. The first line becomes the Name, and an empty address writes an
    ''' empty Name.
    ''' </summary>
    Private Sub WriteCoNameFromInvData(ByRef InvoiceAddress As String, ByRef writer As XmlWriter)
        Dim arrAddress() As String = InvoiceAddress.Split(vbCr)
        For intRow As Integer = 0 To arrAddress.GetUpperBound(0)
            arrAddress(intRow) = arrAddress(intRow).Replace(vbLf, "")
        Next

        writer.WriteElementString("ram", "Name", Nothing, arrAddress(0))

    End Sub

    ''' <summary>
    ''' Builds the buyer's PostalTradeAddress from the address text printed on the invoice. Row 0 is
    ''' the name, which is not repeated here. The last row may name a country: a known name sets
    ''' AddressCountry to its code and is dropped from the lines; an unknown name gives the seller
    ''' account's country. strPostcode and strCity stay empty, so the buyer address never has
    ''' PostcodeCode or CityName.
    ''' </summary>
    Private Sub GetBuyerInvoiceAddress(ByRef ZENVIVIACompany As String, ByRef InvoiceAddress As String, ByRef Postcode As String, ByRef AddressCountry As String, ByRef HomeCompanyCountryCode As String, ByRef Writer As XmlWriter)

        Dim strPostcode As String = ""
        Dim strCity As String = ""
        Dim strLine1 As String = ""
        Dim strLine2 As String = ""
        Dim strLine3 As String = ""

        Dim arrAddress() As String = InvoiceAddress.Split(vbCr)
        For intRow As Integer = 0 To arrAddress.GetUpperBound(0)
            arrAddress(intRow) = arrAddress(intRow).Replace(vbLf, "")
        Next

        Dim intRowIdx As Integer = arrAddress.GetUpperBound(0)
        ' Only the last row is ever examined, because both branches exit. When that row is blank,
        ' the Exit While after the If ends the loop, and AddressCountry keeps the customer
        ' record's country passed in.
        While intRowIdx >= 0
            If arrAddress(intRowIdx).Trim.Length > 0 Then
                Dim XmlDoc As XElement = New XElement("sql")
                XmlDoc.Add("SELECT * FROM FMAVIEW.TTA_VIEW_ALL_CO
                                                            WHERE TTA_CO = ? AND RTRIM(LTRIM(TTA_COUNTRY)) = ?")
                Dim cmdZENVIVIA As OleDb.OleDbCommand = New OleDb.OleDbCommand(XmlDoc)
                cmdZENVIVIA.Parameters.AddWithValue("@ZENVIVIACo", ZENVIVIACompany)
                ' The country name is matched trimmed against the trimmed TTA_COUNTRY column. As
                ' with all OleDb ? markers, the company must be added before the name.
                cmdZENVIVIA.Parameters.AddWithValue("@CountryName", arrAddress(intRowIdx).Trim)

                Dim dvZENVIVIACountry As DataView = GetView(cmdZENVIVIA, False)

                If dvZENVIVIACountry.Count > 0 Then
                    AddressCountry = dvZENVIVIACountry(0).Item("TTA_CODE")
                    arrAddress(intRowIdx) = ""
                    Exit While
                Else
                    AddressCountry = HomeCompanyCountryCode
                    Exit While
                End If
            End If
            Exit While
        End While

        Dim strAddressLine As String = arrAddress(0)
        ' Non-blank rows after the name fill Line1, Line2 and Line3 in order, and further rows are
        ' appended to Line3 with ", ". Rows name, street, building, district, town give LineThree
        ' "district, town". Line1 is trimmed; the later lines keep their spacing.
        For intRow As Integer = 1 To arrAddress.GetUpperBound(0)
            If arrAddress(intRow).Trim.Length > 0 Then

                If strLine1.Trim.Length = 0 Then
                    strLine1 = arrAddress(intRow).Trim
                Else
                    If strLine2.Trim.Length = 0 Then
                        strLine2 = arrAddress(intRow)
                    Else
                        If strLine3.Trim.Length = 0 Then
                            strLine3 = arrAddress(intRow)
                        Else
                            strLine3 &= ", " & arrAddress(intRow)
                        End If
                    End If
                End If
            End If
        Next

        GetAddressXML(strCity, strPostcode, strLine1, strLine2, strLine3, AddressCountry, Writer)

    End Sub
    ''' <summary>
    ''' Only the first colon-separated part, the company name, is used; the rest of Name_Address is
    ''' handled by SplitAddress.
    ''' </summary>
    Private Sub GetCoNameFromZENVIVIAData(ByRef ZENVIVIA_Name_Address As String, ByRef writer As XmlWriter)
        Dim strAddressArray() As String = Split(ZENVIVIA_Name_Address, ":", 7)

        writer.WriteElementString("ram", "Name", Nothing, strAddressArray(0))
    End Sub
    ''' <summary>
    ''' Seller address path: SplitAddress derives City and the lines, while PostcodeCode is the
    ''' account's postcode passed through unchanged. The name returned by SplitAddress is not
    ''' written here, since GetCoNameFromZENVIVIAData has already written Name.
    ''' </summary>
    Private Sub GetAddressInfo(ByRef ZENVIVIACompany As String, ByRef ZENVIVIA_Name_Address As String, ByRef Postcode As String, ByRef AddressCountry As String, ByRef Writer As XmlWriter)

        Dim strCoName As String = ""
        Dim strCity As String = ""
        Dim strLine1 As String = ""
        Dim strLine2 As String = ""
        Dim strLine3 As String = ""

        SplitAddress(ZENVIVIACompany, ZENVIVIA_Name_Address, Postcode, AddressCountry, strCoName, strCity, strLine1, strLine2, strLine3)

        GetAddressXML(strCity, Postcode, strLine1, strLine2, strLine3, AddressCountry, Writer)

    End Sub

    ''' <summary>
    ''' Children are written in the order the address schema expects. Empty values are omitted, but
    ''' CountryID is always written, even when the code is empty.
    ''' </summary>
    Private Sub GetAddressXML(ByRef City As String, ByRef Postcode As String, ByRef Line1 As String, ByRef Line2 As String, ByRef Line3 As String, ByRef CountryCode As String, ByRef Writer As XmlWriter)
        Writer.WriteStartElement("ram", "PostalTradeAddress", Nothing)
        If Postcode.Length > 0 Then
            Writer.WriteElementString("ram", "PostcodeCode", Nothing, Postcode)
        End If
        If Line1.Length > 0 Then
            Writer.WriteElementString("ram", "LineOne", Nothing, Line1)
        End If
        If Line2.Length > 0 Then
            Writer.WriteElementString("ram", "LineTwo", Nothing, Line2)
        End If
        If Line3.Length > 0 Then
            Writer.WriteElementString("ram", "LineThree", Nothing, Line3)
        End If
        If City.Length > 0 Then
            Writer.WriteElementString("ram", "CityName", Nothing, City)
        End If

        Writer.WriteElementString("ram", "CountryID", Nothing, CountryCode)
        Writer.WriteEndElement()

    End Sub
    ''' <summary>
    ''' XmlWriter escapes markup characters in NoteText, so address and note text can be passed as
    ''' stored.
    ''' </summary>
    Private Sub AddZUGFeRD_IncludedNote(ByRef Writer As XmlWriter, ByRef NoteText As String)
        Writer.WriteStartElement("ram", "IncludedNote", Nothing)
        Writer.WriteElementString("ram", "Content", Nothing, NoteText)
        Writer.WriteEndElement()
    End Sub
    ''' <summary>
    ''' True only for category K; the writer then adds the ShipTo country and the delivery date at
    ''' header level.
    ''' </summary>
    Private Function ZUGFeRDDeliveryCountryRequired(ByRef ZUGFeRDTaxType As String) As Boolean
        Select Case ZUGFeRDTaxType
            Case "K"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Ignores UnitOfMeasure. C62 is the UN/ECE code for "one", so every quantity is stated as a
    ''' count of units.
    ''' </summary>
    Private Function ZUGFeRDUnitOfMeasure(ByRef UnitOfMeasure As String) As String
        Return "C62" ' Unit Temp
    End Function

    ''' <summary>
    ''' The country is checked first: IC gives L and EA gives M, whatever the rate. Otherwise
    ''' intra-EC gives K and export gives G, also regardless of rate, while inland splits on the
    ''' rate: 0 gives Z, any other rate S. For example DE, inland, 19 gives S; DE, inland, 0 gives
    ''' Z; FR, intra-EC, 0 gives K. Country codes are compared case-sensitively.
    ''' </summary>
    Private Function GetZUGFeRDTaxType(ByRef CountryCode As String, ByRef VATRate As Decimal, ByRef TaxType As BasicTaxTypes) As String
        If CountryCode.Equals("IC") Then
            Return "L" 'Canary Islands
        ElseIf CountryCode.Equals("EA") Then
            Return "M"
        Else
            Select Case TaxType
                Case BasicTaxTypes.bttIntraEC
                    Return "K"
                Case BasicTaxTypes.bttExport
                    Return "G"
                Case Else
                    If VATRate = 0 Then
                        Return "Z"
                    Else
                        Return "S"
                    End If
            End Select
        End If
    End Function

    ''' <summary>
    ''' Maps a category to fixed English exemption text. Category E raises an error instead; inside
    ''' GenerateZUGFeRDXMLFile, AddZUGFeRDAttachment then traces it and returns False. Z and any
    ''' unlisted code write no ExemptionReason.
    ''' </summary>
    Private Sub AddZUGFeRDVATExemptionReason(ByRef ZUGFeRDTaxType As String, ByVal writer As XmlWriter)
        Dim strExemptReason As String = ""
        Select Case ZUGFeRDTaxType
            Case "AE"
                strExemptReason = "Reverse charge"
            Case "E"
                Err.Raise(vbObjectError, "ZUGFeRD", " Tax code requires user to select a reason")
            Case "G"
                strExemptReason = "Export outside the EU"
            Case "K"
                strExemptReason = "Intra-community supply"
            Case "O"
                strExemptReason = "Not subject to VAT"
            Case "Z"
        End Select

        If strExemptReason.Length > 0 Then
            writer.WriteElementString("ram", "ExemptionReason", Nothing, strExemptReason)
        End If

    End Sub


    ''' <summary>
    ''' GetVoucherType reduces the voucher group to a two-letter code. CD gives 381, IC gives 383,
    ''' and every other code, CC included, gives 380.
    ''' </summary>
    Private Function GetZUGFeRDDocType(ByRef VoucherGroup As String) As String
        Select Case GetVoucherType(VoucherGroup)
            Case "ID" 'Invoice
                Return "380"
            Case "CD"
                Return "381"
            Case "IC" 'DebitNote
                Return "383"
            Case "CC" 'CreditNote
                Return "380"
            Case Else
                Return "380"
        End Select
    End Function
End Class
