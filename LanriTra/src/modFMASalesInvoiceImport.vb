' Moves sales invoices staged in the FMAIF tables into the invoicing and postings tables of one
' company, then prints or e-mails a document for each invoice it imports. ImportInvoice reads the
' staged invoice ids and, for each one, fills module-level DataTables: mdtHeader, mdtDetails, the
' postings header, lines and totals, and the deferred revenue tables. It validates the header,
' lines, postings and revenue schedules in a fixed order, and the first failure is recorded
' through RejectInvoiceImport before control jumps to NextLine. A fully valid invoice is written
' through the module's data adapters inside one transaction on mCnn, which also deletes its
' staging rows, and its document is produced only after the commit. GetParameterisedField runs the
' single-value lookups the checks need, and the shared tables are cleared or rebuilt at the start
' of each invoice, so their contents describe only the invoice in hand.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Globalization

Partial Module modFMASalesInvoiceImport

#Region "Precedures & Functions"

    ''' <summary>
    ''' Imports the staged invoices of FMACompany. When InvoiceId is not -1 only that invoice is
    ''' imported; otherwise ImportAllInvoices takes every staged invoice of the company, and without
    ''' it only those whose IMPORTED_BY is the current user are taken. The optional progress and
    ''' label controls are refreshed as it runs and may each be Nothing. RejectedCount is ByRef and
    ''' ends as rows processed minus invoices imported. OnlyPrintInvoices sends every document to a
    ''' printer, and AutoSendEmails is passed on to the document generator for e-mailed invoices.
    ''' PrintDialog is ByRef because one is created when needed and reused for the rest of the run.
    ''' </summary>
    Public Sub ImportInvoice(ByRef FMACompany As String _
                , Optional ByVal InvoiceId As Long = -1 _
                , Optional ByRef ProgressBar As ProgressBar = Nothing _
                , Optional ByRef PrintDialog As System.Windows.Forms.PrintDialog = Nothing _
                , Optional ByRef StatusLabel As System.Windows.Forms.Label = Nothing _
                , Optional ByRef StatusLabelToProcess As System.Windows.Forms.Label = Nothing _
                , Optional ByRef StatusLabelImported As System.Windows.Forms.Label = Nothing _
                , Optional ByRef StatusLabelEmailed As System.Windows.Forms.Label = Nothing _
                , Optional ByRef StatusLabelPrinted As System.Windows.Forms.Label = Nothing _
                , Optional ByRef StatusLabelRejected As System.Windows.Forms.Label = Nothing _
                , Optional ByRef RejectedCount As Long = 0 _
                , Optional ByVal OnlyPrintInvoices As Boolean = False _
                , Optional ByVal ImportAllInvoices As Boolean = False _
                , Optional ByVal AutoSendEmails As Boolean = True)

        ' Receive the normal and final amounts from SetReuseNormalAndFinalAmounts for each
        ' deferred revenue line; every call overwrites them and they are read straight afterwards.
        Dim decNA As Decimal
        Dim decNFV As Decimal
        ' Running totals for the status labels. An invoice counts as imported once its save
        ' transaction has committed, whether or not a document is then produced.
        Dim lngImportedCount As Long = 0
        Dim lngEmailedCount As Long = 0
        Dim lngPrintedCount As Long = 0
        ' Empty until the user picks a printer at the first print delivery of the run; once set,
        ' the print dialog is not shown again and later printed invoices reuse the same
        ' PrintDialog settings.
        Dim strActualPrinter As String = ""

        Dim dvSourceInvoices As DataView
        Dim dvCoVoucherGroups As DataView = Nothing
        Dim dvCheckCustomerEmail As DataView = Nothing
        ' swOverAll runs for the whole call. tsTimeInvoice marks the start of the current invoice
        ' and tsTimeStep the last traced step, so each trace line can show total, per-invoice and
        ' per-step elapsed times.
        Dim swOverAll As Stopwatch = New Stopwatch()
        swOverAll.Start()
        Dim tsTimeInvoice As TimeSpan = swOverAll.Elapsed
        Dim tsTimeStep As TimeSpan = swOverAll.Elapsed
        Dim intInvoiceCount As Integer = 0
        gTrace.Trace("** Start Invoice Generation")

        Dim blnPrintHeadersAndFooters As Boolean = CNullLng(GetField("SELECT PRINT_HEADERS_AND_FOOTERS FROM FMA_INV.CONTROL WHERE COMPANY = '" & FMACompany & "'"))

        'Open views for accounts checking
        dvCheckCustomerEmail = GetView(SQLSpecificDB("Select SUBSTR(G01_DBKey, 4, 7) as Account FROM EUROBS.ESPG01N WHERE G01_DBKey Like '" & FMACompany & "_______00' and not SUBSTR(G01_DBKey, 4, 7) in(SELECT SUBSTR(PAR_DATA,6,7) From EUROBS.ESPPAR Where PAR_DBKEY like '0" & FMACompany & "95%') AND STATUS = 1"))
        ' The view holds the seven-character account part of each status 1 key of this company in
        ' EUROBS.ESPG01N that ends in 00. It leaves out accounts listed in the company's ESPPAR
        ' entries whose key matches 0 plus the company plus 95. It is sorted on Account, passed to
        ' IsValidAccountCode for every posting and revenue account, and disposed after the loop.
        dvCheckCustomerEmail.Sort = "Account"

        'Get record of table that will control the Customer Defaults
        mdrCompanyInvControl = GetCompanyInfoFromInvControl(FMACompany)

        'Read all Intranet Invoices to be imported
        If InvoiceId = -1 Then
            ' With no single id, the list holds either every staged invoice of the company or, by
            ' default, only those the current user staged, as recorded in IMPORTED_BY.
            If ImportAllInvoices Then
                dvSourceInvoices = GetView("SELECT INVOICE_ID FROM FMAIF.SALES_INVOICES WHERE COMPANY = '" & FMACompany & "'")
            Else
                dvSourceInvoices = GetView("SELECT INVOICE_ID FROM FMAIF.SALES_INVOICES WHERE COMPANY = '" & FMACompany & "' AND IMPORTED_BY = '" & gApp.CurrentFMAUser.UserID & "'")
            End If
        Else
            ' A single id is still filtered by company, so an id belonging to another company
            ' gives an empty list and the Nothing to Import message.
            dvSourceInvoices = GetView("SELECT INVOICE_ID FROM FMAIF.SALES_INVOICES WHERE INVOICE_ID = " & InvoiceId & " AND COMPANY = '" & FMACompany & "'")
        End If

        ' An empty list ends the call before status codes are cleared or the progress bar is set,
        ' so those controls keep whatever they showed before.
        If dvSourceInvoices.Count = 0 Then
            If Not StatusLabel Is Nothing Then
                StatusLabel.Text = "Nothing to Import"
            End If
            Exit Sub
        End If

        'Clear current status codes before processing.
        ClearStatusCodes(dvSourceInvoices)

        'Set maximum value
        If Not ProgressBar Is Nothing Then
            ' Maximum is the number of source invoices. Value is set to the row index at the top
            ' of each pass and to the full count after the loop, so the bar reaches Maximum only
            ' when the loop completes.
            With ProgressBar
                .Minimum = 0
                .Value = 0
                .Maximum = dvSourceInvoices.Count
            End With
        End If

        If Not StatusLabelToProcess Is Nothing Then
            ' The to-process label shows the number of source invoices found and is not updated
            ' again.
            StatusLabelToProcess.Text = dvSourceInvoices.Count
        End If

        'Process and import/save valid Intranet Invoices
        Dim lngRow As Long
        For lngRow = 0 To dvSourceInvoices.Count - 1

            ' Lets the form repaint the labels and progress bar between invoices, since the whole
            ' import runs on the calling thread.
            System.Windows.Forms.Application.DoEvents()

            ' Every earlier row that did not import counts as rejected. That includes rows whose
            ' invoice could no longer be read and rows whose save rolled back. For example, at row
            ' 5 with 3 imported the figure is 2.
            RejectedCount = lngRow - lngImportedCount
            'Show current progress.
            If Not StatusLabel Is Nothing Then
                StatusLabel.Text = "Invoices to Import - " & dvSourceInvoices.Count & "  |  Imported - " & lngImportedCount & "  |  Emailed - " & lngEmailedCount & "  |  Printed - " & lngPrintedCount & "  |  Rejected - " & RejectedCount
            End If
            If Not StatusLabelImported Is Nothing Then
                StatusLabelImported.Text = lngImportedCount
            End If
            If Not StatusLabelEmailed Is Nothing Then
                StatusLabelEmailed.Text = lngEmailedCount
            End If
            If Not StatusLabelPrinted Is Nothing Then
                StatusLabelPrinted.Text = lngPrintedCount
            End If
            If Not StatusLabelRejected Is Nothing Then
                StatusLabelRejected.Text = RejectedCount
            End If
            If Not ProgressBar Is Nothing Then
                ProgressBar.Value = lngRow
            End If

            'If first time through then must initialise dataset, otherwise must clear all data rows.
            If mdtHeader Is Nothing Then
                ' InitialiseHeaderData builds mdtHeader on first use, and later invoices clear it.
                ' It therefore holds at most one row, and every .Rows(0) below refers to the
                ' invoice in hand.
                InitialiseHeaderData()
            Else
                mdtHeader.Clear()
            End If
            ' The full staging row is read again by id. If it is gone since the id list was read,
            ' nothing is done for it, and it lands in the rejected count without a status code.
            Dim dvInvoice As DataView = GetView("SELECT * FROM FMAIF.SALES_INVOICES WHERE INVOICE_ID = " & dvSourceInvoices.Table.Rows(lngRow).Item(0) & " AND COMPANY = '" & FMACompany & "'")

            If dvInvoice.Count > 0 Then

                'Add a blank row in the destination table.
                mdtHeader.Rows.Add()
                ' intInvoiceCount numbers only the invoices actually read, for the trace lines; it
                ' is not the loop row index.
                intInvoiceCount += 1
                tsTimeInvoice = swOverAll.Elapsed
                tsTimeStep = tsTimeInvoice
                gTrace.Trace("Start" & StrDup(15, vbTab) & "Invoice #" & intInvoiceCount & vbTab & gTrace.TraceTimeString("Total Time:-", swOverAll.Elapsed) & vbTab & gTrace.TraceTimeString("This Invoice So Far:-", swOverAll.Elapsed - tsTimeInvoice) & vbTab & gTrace.TraceTimeString("Step Time:-", swOverAll.Elapsed - tsTimeStep))
                ' These counts are gathered during validation and compared at save time with the
                ' number of staging rows each delete removes.
                Dim TotalPostingHeaderCount As Integer = 0
                Dim TotalPostingLineCount As Integer = 0
                Dim TotalLineCount As Integer = 0

                With mdtHeader
                    ' The header row is filled field by field as each check passes. A rejection
                    ' leaves a partly filled row, which is cleared at the next invoice.
                    .Rows(0).Item("COMPANY") = FMACompany
                    'Order of processing is important ! Do not change - the validation
                    'procedures depend on it.

                    'Validate Voucher Group
                    If Not dvCoVoucherGroups Is Nothing Then
                        ' dvCoVoucherGroups is kept from the previous invoice and reused while it
                        ' still holds a row for the same company and voucher group. An empty
                        ' result or a different group disposes it so the lookup below runs again,
                        ' which means consecutive invoices in one group query the view only once.
                        If dvCoVoucherGroups.Table.Rows.Count = 0 _
                                OrElse (dvCoVoucherGroups.Table.Rows(0).Item("T71_CO") <> FMACompany _
                                Or dvCoVoucherGroups.Table.Rows(0).Item("T71_VOUCHER_GROUP") <> CNullStr(dvInvoice.Table.Rows(0).Item("VOUCHER_GROUP"))) Then
                            dvCoVoucherGroups.Dispose()
                            dvCoVoucherGroups = Nothing
                        End If
                    End If
                    If dvCoVoucherGroups Is Nothing Then
                        ' OleDb binds the ? markers by position, so the parameter names are only
                        ' labels, and the order company then voucher group must match the SQL.
                        Dim cmdCoVoucherGroups As OleDbCommand = New OleDbCommand("SELECT * FROM FMAVIEW.T71_VIEW_ALL_CO WHERE T71_CO = ? AND T71_VOUCHER_GROUP = ?")
                        cmdCoVoucherGroups.Parameters.AddWithValue("@Company", FMACompany)
                        cmdCoVoucherGroups.Parameters.AddWithValue("@VoucherGroup", CNullStr(dvInvoice.Table.Rows(0).Item("VOUCHER_GROUP")))
                        dvCoVoucherGroups = GetView(cmdCoVoucherGroups, False)
                    End If
                    ' The voucher group must exist for the company. Its usage code must start with
                    ' CD or ID in any letter case, and its upper-cased voucher control must be
                    ' found inside the text VU, such as V or U. GoTo NextLine abandons the
                    ' invoice, and each later check rejects the same way, so the first failing
                    ' check decides the status.
                    If dvCoVoucherGroups.Table.Rows.Count = 0 Then
                        RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.VoucherGroupIsRequired, FMACompany)
                        GoTo NextLine
                    ElseIf Not (dvCoVoucherGroups.Table.Rows(0).Item("T71_USAGE_CODE").ToString.Substring(0, 2).ToUpper.Equals("CD") _
                                Or dvCoVoucherGroups.Table.Rows(0).Item("T71_USAGE_CODE").ToString.Substring(0, 2).ToUpper.Equals("ID")) Then
                        RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.VoucherGroupIsInvalid, FMACompany)
                        GoTo NextLine
                    ElseIf Not "VU".Contains(dvCoVoucherGroups.Table.Rows(0).Item("T71_VOUCHER_CONTROL").ToString.ToUpper) Then
                        RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.VoucherGroupIsInvalid, FMACompany)
                        GoTo NextLine
                    Else
                        .Rows(0).Item("VOUCHER_GROUP") = dvInvoice.Table.Rows(0).Item("VOUCHER_GROUP")
                    End If

                    'Voucher Number is optional.
                    If CNullStr(dvInvoice.Table.Rows(0).Item("VOUCHER_NUMBER")).Length > 0 Then
                        ' A supplied voucher number is copied as given. At save time, any number
                        ' that is not exactly six characters after trimming is replaced by one
                        ' from GetVoucherNumberTrans.
                        .Rows(0).Item("VOUCHER_NUMBER") = dvInvoice.Table.Rows(0).Item("VOUCHER_NUMBER")
                    End If

                    'Validate or set Voucher Date
                    If Not IsDBNull(dvInvoice.Table.Rows(0).Item("VOUCHER_DATE")) Then
                        .Rows(0).Item("VOUCHER_DATE") = dvInvoice.Table.Rows(0).Item("VOUCHER_DATE")
                    Else
                        ' Missing voucher and book dates both default to the day of the import,
                        ' and the voucher date later drives the payment due date.
                        .Rows(0).Item("VOUCHER_DATE") = Date.Today
                    End If

                    'Validate or set Book Date
                    If Not IsDBNull(dvInvoice.Table.Rows(0).Item("BOOK_DATE")) Then
                        .Rows(0).Item("BOOK_DATE") = dvInvoice.Table.Rows(0).Item("BOOK_DATE")
                    Else
                        .Rows(0).Item("BOOK_DATE") = Date.Today
                    End If

                    'Reference is mandatory in Voucher records so it is handled in the posting table if not populated.
                    .Rows(0).Item("OUR_REFERENCE") = dvInvoice.Table.Rows(0).Item("OUR_REFERENCE")

                    'Validate or set FMA Account Code
                    If IsDBNull(dvInvoice.Table.Rows(0).Item("ACCOUNT")) Then
                        ' A missing account rejects the invoice at once. A supplied one must
                        ' return at least one row from GetCustomerDetails, and that first row
                        ' supplies the name, address, payment terms, e-mail and currency checks
                        ' used further down.
                        RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.CustomerAccountRequired, FMACompany)
                        GoTo NextLine
                    Else
                        Dim dvCustomerDetails As DataView = GetCustomerDetails(FMACompany, CNullStr(dvInvoice.Table.Rows(0).Item("ACCOUNT")))
                        If dvCustomerDetails.Count = 0 Then
                            RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.CustomerAccountNotFound, FMACompany)
                            GoTo NextLine
                        Else
                            gTrace.Trace("After FMA Account Information has been retrieved" & StrDup(4, vbTab) & "Invoice #" & intInvoiceCount & vbTab & "Total Time:- " & _
                                    String.Format("{0:00}:{1:00}:{2:00}.{3:000}", swOverAll.Elapsed.Hours, swOverAll.Elapsed.Minutes, swOverAll.Elapsed.Seconds, swOverAll.Elapsed.Milliseconds) & vbTab & "This Invoice So Far:- " & _
                                    String.Format("{0:00}:{1:00}:{2:00}.{3:000}", (swOverAll.Elapsed - tsTimeInvoice).Hours, (swOverAll.Elapsed - tsTimeInvoice).Minutes, (swOverAll.Elapsed - tsTimeInvoice).Seconds, (swOverAll.Elapsed - tsTimeInvoice).Milliseconds) & vbTab & "Step Time:- " & _
                                    String.Format("{0:00}:{1:00}:{2:00}.{3:000}", (swOverAll.Elapsed - tsTimeStep).Hours, (swOverAll.Elapsed - tsTimeStep).Minutes, (swOverAll.Elapsed - tsTimeStep).Seconds, (swOverAll.Elapsed - tsTimeStep).Milliseconds))
                            ' Resetting tsTimeStep makes the next trace report the time since the
                            ' account lookup finished.
                            tsTimeStep = swOverAll.Elapsed
                            .Rows(0).Item("ACCOUNT") = dvInvoice.Table.Rows(0).Item("ACCOUNT")
                            ' The name comes from the customer record rather than the staging
                            ' invoice. The address is built by DecodedNameAddress from the
                            ' customer's name and address text, postcode and country code, with
                            ' ':' passed as one of its arguments.
                            .Rows(0).Item("ACCOUNT_NAME") = dvCustomerDetails.Table.Rows(0).Item("ACCOUNT_NAME")

                            'The supplied Name & Address from FMA has coded newline characters
                            'which are decoded to provide a better name & address format for the invoice document.
                            .Rows(0).Item("ACCOUNT_ADDRESS") = DecodedNameAddress(CNullStr(dvCustomerDetails.Table.Rows(0).Item("NAME_ADDRESS")), FMACompany, Nothing, CNullStr(dvCustomerDetails.Table.Rows(0).Item("POSTCODE")), "", "", "", "", "", "", "", ":", CNullStr(dvCustomerDetails.Table.Rows(0).Item("COUNTRY_CODE")))

                            ' FAO, additional heading and customer reference are copied as
                            ' supplied, nulls included, with no validation.
                            .Rows(0).Item("FAO") = dvInvoice.Table.Rows(0).Item("FAO")

                            .Rows(0).Item("ADDITIONAL_HEADING") = dvInvoice.Table.Rows(0).Item("ADDITIONAL_HEADING")

                            .Rows(0).Item("CUSTOMER_REFERENCE") = dvInvoice.Table.Rows(0).Item("CUSTOMER_REFERENCE")

                            'Validate or find VAT Code
                            If CNullStr(dvInvoice.Table.Rows(0).Item("VAT_CODE")).Trim.Length = 0 Then
                                ' When no header VAT code is supplied, GetCustomerAccountInfo
                                ' fills these by reference from the customer's account. If it
                                ' returns False, nothing is rejected here and the code stays blank
                                ' for the tax type checks below. If it returns True with an empty
                                ' code, the invoice is rejected.
                                Dim strFMAAccount As String = .Rows(0).Item("ACCOUNT")
                                Dim strCustomerName As String = ""
                                Dim strOurReferenceGM As String = ""
                                Dim strYourReferenceGM As String = ""
                                Dim strVATCode As String = ""
                                Dim strInvoiceVatStyle As String = ""
                                Dim enmAccountStatus As AccountStatus
                                If GetCustomerAccountInfo(strFMAAccount, FMACompany, strCustomerName, strOurReferenceGM, strYourReferenceGM, strVATCode, strInvoiceVatStyle, enmAccountStatus, False) Then
                                    If strVATCode.Length = 0 Then
                                        'Header VAT Code is mandatory when a VAT File VAT Code 
                                        'is not available, or doesn't exist
                                        RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.VATCodeIsRequired, FMACompany)
                                        GoTo NextLine
                                    Else
                                        ' The code found, its rate from GetVATRate and the VAT
                                        ' style are written into the in-memory staging row, not
                                        ' the database. Later steps read them from there: the
                                        ' header copy below, the default for lines without a VAT
                                        ' code, and the postings totals.
                                        dvInvoice.Table.Rows(0).Item("VAT_CODE") = strVATCode
                                        dvInvoice.Table.Rows(0).Item("VAT_RATE") = GetVATRate(strVATCode, FMACompany)
                                        dvInvoice.Table.Rows(0).Item("INVOICE_VAT_STYLE") = strInvoiceVatStyle
                                    End If
                                End If
                            End If

                            'Check the VAT Code is allowed with the Voucher Group tax type
                            Dim blnVatCodeCoVoucherGroupValidationIssue As Boolean = False
                            ' A tax type that compares above 00 and below 98 as a string requires
                            ' the VAT code to equal it exactly; for example, tax type 20 accepts
                            ' only VAT code 20. Tax type 00 forbids VAT code 00. Tax type 98
                            ' requires the VAT code to appear among the company's net sales tax
                            ' types in T91, and 99 requires VAT code 00. Any other tax type passes
                            ' without a check.
                            If dvCoVoucherGroups.Table.Rows(0).Item("T71_TAX_TYPE").ToString.CompareTo("00") = 1 And _
                                    dvCoVoucherGroups.Table.Rows(0).Item("T71_TAX_TYPE").ToString.CompareTo("98") = -1 Then
                                If Not dvInvoice.Table.Rows(0).Item("VAT_CODE").ToString.Equals(dvCoVoucherGroups.Table.Rows(0).Item("T71_TAX_TYPE").ToString) Then
                                    blnVatCodeCoVoucherGroupValidationIssue = True
                                End If
                            Else
                                Select Case dvCoVoucherGroups.Table.Rows(0).Item("T71_TAX_TYPE").ToString
                                    Case "00"
                                        If dvInvoice.Table.Rows(0).Item("VAT_CODE").ToString.Equals("00") Then
                                            blnVatCodeCoVoucherGroupValidationIssue = True
                                        End If
                                    Case "98"
                                        If GetParameterisedField("SELECT COUNT(T91_TAX_TYPE) FROM FMAVIEW.T91_VIEW_ALL_CO WHERE T91_SALES <> '       ' AND T91_USAGE <> 'N' AND T91_GROSS = 'Net' AND T91_TAX_TYPE = ? AND T91_CO = ?", dvInvoice.Table.Rows(0).Item("VAT_CODE").ToString, FMACompany) = 0 Then
                                            blnVatCodeCoVoucherGroupValidationIssue = True
                                        End If
                                    Case "99"
                                        If Not dvInvoice.Table.Rows(0).Item("VAT_CODE").ToString.Equals("00") Then
                                            blnVatCodeCoVoucherGroupValidationIssue = True
                                        End If
                                End Select
                            End If
                            If blnVatCodeCoVoucherGroupValidationIssue Then
                                RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.VATCodeNotAllowedWithVoucherGroup, FMACompany)
                                GoTo NextLine
                            Else
                                ' Code, rate and style are copied to the header only after the VAT
                                ' code fits the voucher group's tax type.
                                .Rows(0).Item("VAT_CODE") = dvInvoice.Table.Rows(0).Item("VAT_CODE")
                                .Rows(0).Item("VAT_RATE") = dvInvoice.Table.Rows(0).Item("VAT_RATE")
                                .Rows(0).Item("INVOICE_VAT_STYLE") = dvInvoice.Table.Rows(0).Item("INVOICE_VAT_STYLE")

                                'VAT Registration Number is optional
                                .Rows(0).Item("VAT_REG_NO") = dvInvoice.Table.Rows(0).Item("VAT_REG_NO")

                                'Validate Currency
                                If CNullStr(dvInvoice.Table.Rows(0).Item("CURRENCY_CODE")).Length = 0 Then
                                    ' The currency must be given. It must be either one of the
                                    ' company's currency symbols in T55 or its home currency in
                                    ' T90, and it must pass CurrencyAllowedWithAccount for the
                                    ' customer found above.
                                    RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.CurrencyIsRequired, FMACompany)
                                    GoTo NextLine
                                ElseIf GetParameterisedField("SELECT COUNT(FC) FROM (SELECT T55_SYMBOL AS FC FROM FMAVIEW.T55_VIEW_ALL_CO WHERE T55_CO = ? UNION SELECT T90_HOME_CURRENCY AS FC FROM FMAVIEW.T90_VIEW WHERE T90_CO = ?) FCS WHERE FC = ?", FMACompany, FMACompany, CNullStr(dvInvoice.Table.Rows(0).Item("CURRENCY_CODE"))) = 0 Then
                                    RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.CurrencyIsNotAValidFMACurrency, FMACompany)
                                    GoTo NextLine
                                ElseIf Not CurrencyAllowedWithAccount(dvInvoice.Table.Rows(0).Item("CURRENCY_CODE"), dvCustomerDetails, FMACompany) Then
                                    RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.CurrencyIsNotAllowedWithCustomer, FMACompany)
                                    GoTo NextLine
                                Else
                                    .Rows(0).Item("CURRENCY_CODE") = dvInvoice.Table.Rows(0).Item("CURRENCY_CODE")

                                    'Now validate currency conversion rate where applicable
                                    Dim blnCurrencySpecified As Boolean = False
                                    ' Stays 1 for the home currency. For any other currency it
                                    ' becomes the factor that turns actual amounts into home
                                    ' amounts, and blnCurrencySpecified switches the posting
                                    ' lines, totals and deferred revenue amounts to the
                                    ' two-currency calculation.
                                    Dim dblConvRateMultiplier As Double = 1
                                    ' A count of zero means the invoice currency is not the
                                    ' company's home currency. A missing rate is then taken from
                                    ' FMAExchangeRateFromCurrency for the current moment and must
                                    ' be above zero, and a supplied rate must also be above zero.
                                    If GetParameterisedField("SELECT COUNT(T90_HOME_CURRENCY) FROM FMAVIEW.T90_VIEW WHERE T90_CO = ? and T90_HOME_CURRENCY = ?", FMACompany, CNullStr(dvInvoice.Table.Rows(0).Item("CURRENCY_CODE"))) = 0 Then

                                        If IsDBNull(dvInvoice.Table.Rows(0).Item("CURRENCY_CONV_RATE")) Then
                                            Dim dblExchangeRate As Double = FMAExchangeRateFromCurrency(dvInvoice.Table.Rows(0).Item("CURRENCY_CODE"), Now, FMACompany, False)
                                            If dblExchangeRate > 0 Then
                                                .Rows(0).Item("CURRENCY_CONV_RATE") = dblExchangeRate
                                            Else
                                                RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.CurrencyConversionRateIsRequired, FMACompany)
                                                GoTo NextLine
                                            End If
                                        ElseIf dvInvoice.Table.Rows(0).Item("CURRENCY_CONV_RATE") <= 0 Then
                                            RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.CurrencyConversionRateMustBeGreaterThanZero, FMACompany)
                                            GoTo NextLine
                                        End If

                                        'If currency is not database home currency then
                                        'set Conversion rate
                                        If IsDBNull(.Rows(0).Item("CURRENCY_CONV_RATE")) Then
                                            ' Reached with a null header rate only when the rate
                                            ' was supplied, because a looked-up rate has already
                                            ' been written to the header.
                                            .Rows(0).Item("CURRENCY_CONV_RATE") = dvInvoice.Table.Rows(0).Item("CURRENCY_CONV_RATE")
                                        End If

                                        ' Marks the invoice as foreign currency for every later
                                        ' amount calculation; it stays False for the home
                                        ' currency.
                                        blnCurrencySpecified = True

                                        'Swap the value of Forex formula divide/multiply
                                        If CNullStr(GetParameterisedField("SELECT T55_FORMULA FROM FMAVIEW.T55_VIEW_ALL_CO WHERE T55_CO = ? AND T55_SYMBOL = ?", FMACompany, CNullStr(dvInvoice.Table.Rows(0).Item("CURRENCY_CODE")))) = "D" Then
                                            dblConvRateMultiplier = 1 / .Rows(0).Item("CURRENCY_CONV_RATE")
                                        Else
                                            dblConvRateMultiplier = .Rows(0).Item("CURRENCY_CONV_RATE")
                                        End If
                                    Else
                                        ' Home-currency invoices carry a rate of 1 on the header,
                                        ' and the postings header later gets a blank conversion
                                        ' rate.
                                        .Rows(0).Item("CURRENCY_CONV_RATE") = 1
                                    End If

                                    'Our Contact
                                    .Rows(0).Item("OUR_CONTACT") = dvInvoice.Table.Rows(0).Item("OUR_CONTACT")

                                    .Rows(0).Item("OUR_CONTACT_TEL") = dvInvoice.Table.Rows(0).Item("OUR_CONTACT_TEL")

                                    .Rows(0).Item("DESPATCH_DATE") = dvInvoice.Table.Rows(0).Item("DESPATCH_DATE")

                                    ' The company's invoice control row supplies the default
                                    ' language and the payment terms rule; it is read again for
                                    ' every invoice.
                                    Dim dvInvControl As DataView = GetView("SELECT * FROM FMA_INV.CONTROL WHERE COMPANY = '" & FMACompany & "'")

                                    'Default Invoice Language
                                    If IsDBNull(dvInvoice.Table.Rows(0).Item("INVOICE_LANGUAGE")) Then
                                        ' With no language on the invoice, the control row's
                                        ' document language is used, and failing that the current
                                        ' user's company language.
                                        If Not IsDBNull(dvInvControl.Table.Rows(0).Item("DOCUMENT_LANGUAGE")) Then
                                            .Rows(0).Item("INVOICE_LANGUAGE") = dvInvControl.Table.Rows(0).Item("DOCUMENT_LANGUAGE")
                                        Else
                                            .Rows(0).Item("INVOICE_LANGUAGE") = gApp.CurrentFMAUser.Company.Language
                                        End If
                                    Else
                                        ' A supplied language code must lie from 0 to 4 inclusive;
                                        ' any value below or above that range rejects the invoice.
                                        Select Case dvInvoice.Table.Rows(0).Item("INVOICE_LANGUAGE")
                                            Case Is < 0
                                                RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.InvoiceLanguageIsInvalid, FMACompany)
                                                GoTo NextLine
                                            Case Is > 4
                                                RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.InvoiceLanguageIsInvalid, FMACompany)
                                                GoTo NextLine
                                            Case Else
                                                .Rows(0).Item("INVOICE_LANGUAGE") = dvInvoice.Table.Rows(0).Item("INVOICE_LANGUAGE")
                                        End Select
                                    End If
                                    'Return the Due Date related to the Voucher Date.
                                    .Rows(0).Item("PAYMENT_DUE_DATE") = GetDueDate(CNullStr(dvCustomerDetails.Table.Rows(0).Item("PAYMENT_TERMS_CODE")), CDate(.Rows(0).Item("VOUCHER_DATE")), FMACompany, False)
                                    'Retrieve Payment Terms from Invoice Control file based on INVOICE_LANGUAGE
                                    If dvInvControl.Table.Rows(0).Item("PAYMENT_TERMS_RULE") = 0 Then
                                        'Use literal only when Payment Terms Rule is Zero
                                        .Rows(0).Item("PAYMENT_TERMS") = dvInvControl.Table.Rows(0).Item("PAYMENT_TERMS_LITERAL")
                                    Else
                                        'Get the format of Due Date.
                                        Dim objDueDateCulture As CultureInfo = LanguageCultureFromFMALanguageCode(.Rows(0).Item("INVOICE_LANGUAGE"))
                                        ' SetFMADocsCultureFormat adjusts the culture for the
                                        ' company before the date is formatted. Only the first
                                        ' eight characters of the culture's date and time text
                                        ' follow the localized Due Date label, so the text keeps
                                        ' the date part when the date fills those eight
                                        ' characters.
                                        SetFMADocsCultureFormat(objDueDateCulture, FMACompany)
                                        .Rows(0).Item("PAYMENT_TERMS") = LGS("litDueDate", "Due Date", TextSuffixes.tsColon, "", "", False, False, objDueDateCulture) & " " & CDate(.Rows(0).Item("PAYMENT_DUE_DATE").ToString).ToString(objDueDateCulture).Substring(0, 8)
                                    End If

                                    'Total invoice cannot be null.
                                    If IsDBNull(dvInvoice.Table.Rows(0).Item("INVOICE_AMOUNT")) Then
                                        ' A null invoice amount rejects the invoice here. A zero
                                        ' amount is allowed and is compared with the line and
                                        ' posting totals later.
                                        RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.InvoiceAmountTotalIsRequired, FMACompany)
                                        GoTo NextLine
                                    Else
                                        .Rows(0).Item("INVOICE_STATUS") = 0

                                        ' USE_GROSS_AMOUNTS is stored as a number, with null read
                                        ' as zero through CNullLng.
                                        .Rows(0).Item("USE_GROSS_AMOUNTS") = CNullLng(dvInvoice.Table.Rows(0).Item("USE_GROSS_AMOUNTS"))
                                        ' The header records the current user and time as its last
                                        ' update.
                                        .Rows(0).Item("UPDATED_BY") = gApp.CurrentFMAUser.UserID
                                        .Rows(0).Item("UPDATED_AT") = Now

                                        'Prepare the Posting Header record.
                                        If mdtPostingsHeader Is Nothing Then
                                            ' InitialisePostingsData creates the postings tables
                                            ' on first use. The header table is cleared for every
                                            ' invoice, so it holds exactly the one row added
                                            ' below.
                                            InitialisePostingsData()
                                        End If
                                        mdtPostingsHeader.Clear()
                                        With mdtPostingsHeader
                                            .Rows.Add()
                                            ' The postings header is tagged with source FMAInv and
                                            ' the current user, and it takes the voucher group and
                                            ' dates from the validated header row.
                                            .Rows(0).Item("SOURCE") = "FMAInv"
                                            .Rows(0).Item("FMA_USER_ID") = gApp.CurrentFMAUser.UserID
                                            .Rows(0).Item("COMPANY") = FMACompany
                                            ' Dates go into the postings header as six-character
                                            ' yyMMdd text, and the period is always sent as 0000.
                                            .Rows(0).Item("BOOK_DATE_YMD") = CDate(mdtHeader.Rows(0).Item("BOOK_DATE")).ToString("yyMMdd")
                                            .Rows(0).Item("PERIOD_YYPP") = "0000"
                                            .Rows(0).Item("VOUCHER_GROUP") = mdtHeader.Rows(0).Item("VOUCHER_GROUP")
                                            .Rows(0).Item("VOUCHER_DATE_YMD") = CDate(mdtHeader.Rows(0).Item("VOUCHER_DATE")).ToString("yyMMdd")

                                            'Reference is limited to 12 characters.
                                            Dim strReference As String = CNullStr(dvInvoice.Table.Rows(0).Item("OUR_REFERENCE"))
                                            ' An empty reference becomes twelve spaces, and a
                                            ' longer one is cut to its first twelve characters, so
                                            ' ABCDEFGHIJKLMN becomes ABCDEFGHIJKL. A shorter
                                            ' reference is kept without padding.
                                            If Len(strReference) = 0 Then
                                                .Rows(0).Item("REFERENCE") = Space(12)
                                            Else
                                                If Len(strReference) > 12 Then
                                                    .Rows(0).Item("REFERENCE") = Left(strReference, 12)
                                                Else
                                                    .Rows(0).Item("REFERENCE") = strReference
                                                End If
                                            End If

                                            ' Account and currency come from the validated header
                                            ' rather than the staging row.
                                            .Rows(0).Item("ACCOUNT") = mdtHeader.Rows(0).Item("ACCOUNT")
                                            .Rows(0).Item("CURRENCY") = mdtHeader.Rows(0).Item("CURRENCY_CODE")

                                            'Get book text, default based on Voucher Group.
                                            Dim objBookText As Object
                                            ' Reading BOOK_TEXT is wrapped because Item throws
                                            ' when the staging table has no such column; that case
                                            ' is treated like a null book text.
                                            Try
                                                objBookText = dvInvoice.Table.Rows(0).Item("BOOK_TEXT")
                                            Catch ex As Exception
                                                objBookText = DBNull.Value
                                            End Try
                                            If IsDBNull(objBookText) Then
                                                ' A null book text defaults to the text keyed by the
                                                ' voucher group's T71_TEXT_KEY. The Windows host
                                                ' reads it from the 92 entries of PAR_TABLES using
                                                ' TOP 1, and other hosts read it from T92 using
                                                ' ROWNUM = 1, matching SQL Server and Oracle syntax.
                                                If gApp.HostType = HostTypes.HOST_WINDOWS Then
                                                    .Rows(0).Item("BOOK_TEXT") = CNullStr(GetParameterisedField("SELECT RTRIM(LTRIM(Substring(PAR_DATA, 1, 34))) As Text From FMAVIEW.PAR_TABLES where PAR_CO = ? AND PAR_TABLE = '92' AND Substring(PAR_DBKEY,9,2) = (SELECT TOP 1 T71_TEXT_KEY FROM FMAVIEW.T71_VIEW_ALL_CO WHERE T71_CO = ? AND T71_VOUCHER_GROUP = ?)", FMACompany, FMACompany, CNullStr(mdtHeader.Rows(0).Item("VOUCHER_GROUP"))))
                                                Else
                                                    .Rows(0).Item("BOOK_TEXT") = CNullStr(GetParameterisedField("SELECT RTRIM(LTRIM(T92_TEXT)) As Text From FMAVIEW.T92_VIEW_ALL_CO where T92_CO = ? and T92_KEY = (SELECT T71_TEXT_KEY FROM FMAVIEW.T71_VIEW_ALL_CO WHERE T71_CO = ? AND T71_VOUCHER_GROUP = ? AND ROWNUM = 1)", FMACompany, FMACompany, CNullStr(mdtHeader.Rows(0).Item("VOUCHER_GROUP"))))
                                                End If
                                            Else
                                                .Rows(0).Item("BOOK_TEXT") = dvInvoice.Table.Rows(0).Item("BOOK_TEXT")
                                            End If
                                            ' An empty book text rejects the invoice, whether it
                                            ' was supplied or defaulted, because posting lines
                                            ' without their own text fall back to this one.
                                            If IsDBNull(.Rows(0).Item("BOOK_TEXT")) OrElse .Rows(0).Item("BOOK_TEXT").ToString.Length = 0 Then
                                                RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.VoucherBookTextIsRequired, FMACompany)
                                                GoTo NextLine
                                            End If

                                            .Rows(0).Item("DISCOUNT_PERC") = -1

                                            'Generate Voucher type
                                            .Rows(0).Item("VOUCHER_TYPE") = dvCoVoucherGroups.Table.Rows(0).Item("T71_USAGE_CODE").ToString.Substring(0, 2)

                                            'The header row holds the header currency conversion rate.
                                            If blnCurrencySpecified Then
                                                ' The rate is stored as seven characters: longer
                                                ' text is cut and shorter text is padded with
                                                ' leading zeros. A rate of 1.25 becomes 0001.25, and
                                                ' 1.234567 becomes 1.23456.
                                                If mdtHeader.Rows(0).Item("CURRENCY_CONV_RATE").ToString.Length > 7 Then
                                                    .Rows(0).Item("CONVERSION_RATE") = mdtHeader.Rows(0).Item("CURRENCY_CONV_RATE").ToString.Substring(0, 7)
                                                Else
                                                    .Rows(0).Item("CONVERSION_RATE") = mdtHeader.Rows(0).Item("CURRENCY_CONV_RATE").ToString.PadLeft(7, "0"c)
                                                End If

                                            Else
                                                .Rows(0).Item("CONVERSION_RATE") = "       "
                                            End If
                                        End With 'mdtPostingsHeader
                                        '=============================================================================

                                        'Initialise or clear Postings summary & detail records.
                                        If mdtPostingsLines Is Nothing Then
                                            ' Lines and totals are cleared for each invoice. The
                                            ' deferred revenue tables are also set to Nothing,
                                            ' because Nothing marks that no deferred posting has
                                            ' yet been met for this invoice, and it later decides
                                            ' whether those tables are saved.
                                            InitialisePostingsData()
                                        End If
                                        mdtPostingsLines.Clear()
                                        mdtPostingsTotals.Clear()
                                        If Not mdtPostingsHeaderRV Is Nothing Then
                                            mdtPostingsHeaderRV.Clear()
                                            mdtPostingsHeaderRV = Nothing
                                        End If
                                        If Not mdtPostingsLinesRV Is Nothing Then
                                            mdtPostingsLinesRV.Clear()
                                            mdtPostingsLinesRV = Nothing
                                        End If

                                        'Prepare Postings Total data
                                        ' -------------------------
                                        With mdtPostingsTotals
                                            .Rows.Add()
                                            ' The due date is computed again from the customer's
                                            ' payment terms and the voucher date. A discount date
                                            ' is computed only when the terms allow a discount;
                                            ' otherwise it is 000000. The actual discount is -1 in
                                            ' both cases.
                                            .Rows(0).Item("DUE_DATE_YMD") = GetDueDate(CNullStr(dvCustomerDetails.Table.Rows(0).Item("PAYMENT_TERMS_CODE")), CDate(mdtHeader.Rows(0).Item("VOUCHER_DATE")), FMACompany, False).ToString("yyMMdd")
                                            If PaymentTermsDiscountAllowed(CNullStr(dvCustomerDetails.Table.Rows(0).Item("PAYMENT_TERMS_CODE")), FMACompany) Then
                                                .Rows(0).Item("DISC_DATE_YMD") = GetDueDate(CNullStr(dvCustomerDetails.Table.Rows(0).Item("PAYMENT_TERMS_CODE")), CDate(mdtHeader.Rows(0).Item("VOUCHER_DATE")), FMACompany, True).ToString("yyMMdd")
                                                .Rows(0).Item("DISCOUNT_ACTUAL") = -1
                                            Else
                                                .Rows(0).Item("DISC_DATE_YMD") = "000000"
                                                .Rows(0).Item("DISCOUNT_ACTUAL") = -1
                                            End If
                                            .Rows(0).Item("VAT_CODE") = dvInvoice.Table.Rows(0).Item("VAT_CODE")
                                            ' The totals row carries the header VAT code, which
                                            ' may be the one taken from the customer account.
                                            .Rows(0).Item("MATCH_NO") = "+"
                                        End With 'mdtPostingsTotals
                                        '----------------------

                                        Dim dvInvoiceLines As DataView = GetView("SELECT * FROM FMAIF.SALES_INVOICE_LINES WHERE INVOICE_ID = " & dvSourceInvoices.Table.Rows(lngRow).Item(0))
                                        ' TotalLineCount counts every staging line, skipped ones
                                        ' included, because the save step checks that deleting the
                                        ' staging lines removes exactly this many rows.
                                        TotalLineCount = dvInvoiceLines.Count
                                        Dim decTotalLineAmounts As Decimal = 0
                                        Dim decTotalNetAmounts As Decimal = 0
                                        Dim decTotalVatAmounts As Decimal = 0
                                        ' InvoiceVat derives missing line amounts and LineVat
                                        ' derives missing posting VAT; both are cleared before
                                        ' use.
                                        Dim InvoiceVat As New clsCalcVAT
                                        InvoiceVat.Clear()
                                        Dim LineVat As New clsCalcVAT
                                        LineVat.Clear()
                                        Dim cVatTwoInvoiceThreeLines As New clsCalcVAT
                                        cVatTwoInvoiceThreeLines.Clear()

                                        If mdtDetails Is Nothing Then
                                            ' mdtDetails is created by InitialiseDetailsData on
                                            ' first use and cleared for each invoice; its rows
                                            ' become the invoice lines saved with the header.
                                            InitialiseDetailsData()
                                        End If
                                        mdtDetails.Clear()
                                        ' blnFoundValidLineWithAmount becomes True once any line
                                        ' with at least one amount is kept.
                                        ' blnForceTotalAmountError becomes True at the first line
                                        ' given only a gross amount, and it is not reset for later
                                        ' lines of the invoice.
                                        Dim blnFoundValidLineWithAmount As Boolean = False
                                        Dim blnForceTotalAmountError As Boolean = False
                                        Dim lngLineCounter As Long
                                        ' A line whose net amount is exactly zero is skipped. A
                                        ' null net amount is kept, because net may be derived from
                                        ' gross and VAT. An Exit For leaves lngLineCounter below
                                        ' the line count, and the check after the loop reads that
                                        ' as a failed invoice.
                                        For lngLineCounter = 0 To dvInvoiceLines.Count - 1
                                            'Ignore blank invoice lines
                                            If CNullDec(dvInvoiceLines.Table.Rows(lngLineCounter).Item("AMOUNT_NET_ACTUAL")) <> 0 _
                                                    Or IsDBNull(dvInvoiceLines.Table.Rows(lngLineCounter).Item("AMOUNT_NET_ACTUAL")) Then
                                                With mdtDetails
                                                    .Rows.Add()
                                                    ' The line id is the line's position in the staging
                                                    ' view plus one, so skipped lines leave gaps:
                                                    ' keeping only the first and third lines gives ids 1
                                                    ' and 3.
                                                    .Rows(.Rows.Count - 1).Item("INVOICE_LINE_ID") = lngLineCounter + 1
                                                    If CNullStr(dvInvoiceLines.Table.Rows(lngLineCounter).Item("NARRATIVE")).Trim.Length = 0 Then
                                                        ' A kept line must have a non-blank narrative; the
                                                        ' staging line id goes with the rejection.
                                                        RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.NarrativeIsRequired, FMACompany, dvInvoiceLines.Table.Rows(lngLineCounter).Item("INVOICE_LINE_ID"))
                                                        Exit For
                                                    Else
                                                        .Rows(.Rows.Count - 1).Item("NARRATIVE") = dvInvoiceLines.Table.Rows(lngLineCounter).Item("NARRATIVE")
                                                    End If

                                                    'Complete the missing amounts from the Net, VAT and Gross amounts supplied.
                                                    If IsDBNull(dvInvoiceLines.Table.Rows(lngLineCounter).Item("AMOUNT_NET_ACTUAL")) And IsDBNull(dvInvoiceLines.Table.Rows(lngLineCounter).Item("AMOUNT_VAT_ACTUAL")) And IsDBNull(dvInvoiceLines.Table.Rows(lngLineCounter).Item("AMOUNT_GROSS_ACTUAL")) Then
                                                        .Rows(.Rows.Count - 1).Item("AMOUNT_NET") = DBNull.Value
                                                        .Rows(.Rows.Count - 1).Item("AMOUNT_VAT") = DBNull.Value
                                                        .Rows(.Rows.Count - 1).Item("AMOUNT_GROSS") = DBNull.Value
                                                        .Rows(.Rows.Count - 1).Item("VAT_CODE") = DBNull.Value
                                                        .Rows(.Rows.Count - 1).Item("VAT_RATE") = DBNull.Value
                                                    Else
                                                        If IsDBNull(dvInvoiceLines.Table.Rows(lngLineCounter).Item("VAT_CODE")) Then
                                                            'If Line VAT Code unspecified then use header VAT Code
                                                            .Rows(.Rows.Count - 1).Item("VAT_CODE") = dvInvoice.Table.Rows(0).Item("VAT_CODE")
                                                            ' A line without its own VAT code takes the header's
                                                            ' code and rate, which may be the ones found from
                                                            ' the customer account above.
                                                            .Rows(.Rows.Count - 1).Item("VAT_RATE") = dvInvoice.Table.Rows(0).Item("VAT_RATE")
                                                        Else
                                                            .Rows(.Rows.Count - 1).Item("VAT_CODE") = dvInvoiceLines.Table.Rows(lngLineCounter).Item("VAT_CODE")
                                                            .Rows(.Rows.Count - 1).Item("VAT_RATE") = dvInvoiceLines.Table.Rows(lngLineCounter).Item("VAT_RATE")
                                                        End If
                                                        .Rows(.Rows.Count - 1).Item("AMOUNT_NET") = dvInvoiceLines.Table.Rows(lngLineCounter).Item("AMOUNT_NET_ACTUAL")
                                                        .Rows(.Rows.Count - 1).Item("AMOUNT_VAT") = dvInvoiceLines.Table.Rows(lngLineCounter).Item("AMOUNT_VAT_ACTUAL")
                                                        .Rows(.Rows.Count - 1).Item("AMOUNT_GROSS") = dvInvoiceLines.Table.Rows(lngLineCounter).Item("AMOUNT_GROSS_ACTUAL")
                                                        ' The missing amount is filled from the others. Net
                                                        ' 100 and gross 120 give VAT 20; gross 120 and VAT
                                                        ' 20 give net 100; net 100 and VAT 20 give gross
                                                        ' 120. With only net, VAT comes from LineVAT at the
                                                        ' line's rate. With only gross, LineVAT works back
                                                        ' from gross and the invoice switches to gross
                                                        ' totals. With all three supplied, net plus VAT must
                                                        ' equal gross or the invoice is rejected.
                                                        If IsDBNull(.Rows(.Rows.Count - 1).Item("AMOUNT_VAT")) And Not IsDBNull(.Rows(.Rows.Count - 1).Item("AMOUNT_GROSS")) And Not IsDBNull(.Rows(.Rows.Count - 1).Item("AMOUNT_NET")) Then
                                                            .Rows(.Rows.Count - 1).Item("AMOUNT_VAT") = .Rows(.Rows.Count - 1).Item("AMOUNT_GROSS") - .Rows(.Rows.Count - 1).Item("AMOUNT_NET")
                                                        ElseIf IsDBNull(.Rows(.Rows.Count - 1).Item("AMOUNT_NET")) And Not IsDBNull(.Rows(.Rows.Count - 1).Item("AMOUNT_GROSS")) And Not IsDBNull(.Rows(.Rows.Count - 1).Item("AMOUNT_VAT")) Then
                                                            .Rows(.Rows.Count - 1).Item("AMOUNT_NET") = .Rows(.Rows.Count - 1).Item("AMOUNT_GROSS") - .Rows(.Rows.Count - 1).Item("AMOUNT_VAT")
                                                        ElseIf IsDBNull(.Rows(.Rows.Count - 1).Item("AMOUNT_GROSS")) And Not IsDBNull(.Rows(.Rows.Count - 1).Item("AMOUNT_NET")) And Not IsDBNull(.Rows(.Rows.Count - 1).Item("AMOUNT_VAT")) Then
                                                            .Rows(.Rows.Count - 1).Item("AMOUNT_GROSS") = .Rows(.Rows.Count - 1).Item("AMOUNT_VAT") + .Rows(.Rows.Count - 1).Item("AMOUNT_NET")
                                                        ElseIf IsDBNull(.Rows(.Rows.Count - 1).Item("AMOUNT_GROSS")) And IsDBNull(.Rows(.Rows.Count - 1).Item("AMOUNT_VAT")) Then
                                                            .Rows(.Rows.Count - 1).Item("AMOUNT_VAT") = InvoiceVat.LineVAT(CNullDec(.Rows(.Rows.Count - 1).Item("AMOUNT_NET")), .Rows(.Rows.Count - 1).Item("VAT_RATE"), False)
                                                            .Rows(.Rows.Count - 1).Item("AMOUNT_GROSS") = .Rows(.Rows.Count - 1).Item("AMOUNT_VAT") + .Rows(.Rows.Count - 1).Item("AMOUNT_NET")
                                                        ElseIf IsDBNull(.Rows(.Rows.Count - 1).Item("AMOUNT_NET")) And IsDBNull(.Rows(.Rows.Count - 1).Item("AMOUNT_VAT")) And Not IsDBNull(.Rows(.Rows.Count - 1).Item("AMOUNT_GROSS")) Then
                                                            .Rows(.Rows.Count - 1).Item("AMOUNT_VAT") = InvoiceVat.LineVAT(CNullDec(.Rows(.Rows.Count - 1).Item("AMOUNT_GROSS")), .Rows(.Rows.Count - 1).Item("VAT_RATE"), True)
                                                            .Rows(.Rows.Count - 1).Item("AMOUNT_NET") = .Rows(.Rows.Count - 1).Item("AMOUNT_GROSS") - .Rows(.Rows.Count - 1).Item("AMOUNT_VAT")
                                                            blnForceTotalAmountError = True
                                                        ElseIf (.Rows(.Rows.Count - 1).Item("AMOUNT_VAT") + .Rows(.Rows.Count - 1).Item("AMOUNT_NET")) <> .Rows(.Rows.Count - 1).Item("AMOUNT_GROSS") Then
                                                            RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.LineAmountsAreIncorrect, FMACompany, dvInvoiceLines.Table.Rows(lngLineCounter).Item("INVOICE_LINE_ID"))
                                                            Exit For 'Leaving Loop
                                                        End If
                                                        ' Once the gross flag is set, the line total
                                                        ' collects gross amounts, and the staging postings
                                                        ' for the line are updated with its derived net and
                                                        ' VAT, so the posting pass below reads those values.
                                                        ' This update runs straight away through ExecuteSQL
                                                        ' with no transaction, before the save transaction
                                                        ' is opened. Without the flag, the total collects
                                                        ' net amounts.
                                                        If blnForceTotalAmountError Then
                                                            decTotalLineAmounts += .Rows(.Rows.Count - 1).Item("AMOUNT_GROSS")
                                                            Using cmd = New SqlCommand
                                                                cmd.CommandText = "UPDATE FMAIF.SALES_INVOICE_POSTINGS SET AMOUNT_NET_ACTUAL = @AMOUNT_NET
                                                                                                        , AMOUNT_VAT_ACTUAL = @AMOUNT_VAT
                                                                                    WHERE INVOICE_ID = @INVOICE_ID
                                                                                    And INVOICE_LINE_ID = @INVOICE_LINE_ID"
                                                                cmd.Parameters.AddWithValue("@AMOUNT_NET", .Rows(.Rows.Count - 1).Item("AMOUNT_NET"))
                                                                cmd.Parameters.AddWithValue("@AMOUNT_VAT", .Rows(.Rows.Count - 1).Item("AMOUNT_VAT"))
                                                                cmd.Parameters.AddWithValue("@INVOICE_ID", dvInvoiceLines.Table.Rows(lngLineCounter).Item("INVOICE_ID"))
                                                                cmd.Parameters.AddWithValue("@INVOICE_LINE_ID", dvInvoiceLines.Table.Rows(lngLineCounter).Item("INVOICE_LINE_ID"))
                                                                ExecuteSQL(cmd, Nothing, True)
                                                            End Using
                                                        Else
                                                            decTotalLineAmounts += .Rows(.Rows.Count - 1).Item("AMOUNT_NET")
                                                        End If
                                                        blnFoundValidLineWithAmount = True
                                                    End If
                                                End With 'mdtDetails
                                            End If
                                        Next lngLineCounter

                                        'If there was any invalid data THEN do not continue to process the Invoice
                                        If lngLineCounter >= dvInvoiceLines.Count Then
                                            'Validate the line total.
                                            If decTotalLineAmounts <> dvInvoice.Table.Rows(0).Item("INVOICE_AMOUNT") Then
                                                ' Reached only when the line loop ran to the end.
                                                ' The collected total, net or gross as chosen above,
                                                ' must equal the invoice amount exactly; lines of
                                                ' net 100 and 50 need an invoice amount of 150. An
                                                ' invoice with no staging lines arrives with a total
                                                ' of zero and is rejected, either for the mismatch
                                                ' or for having no line with an amount.
                                                RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.LineTotalNotEqualToInvoiceTotal, FMACompany)
                                                GoTo NextLine
                                            ElseIf Not blnFoundValidLineWithAmount Then
                                                RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.LinesMustIncludeAtLeastOneAmount, FMACompany)
                                                GoTo NextLine
                                            Else
                                                ' Each staging posting is joined to its invoice line
                                                ' to pick up that line's VAT code and rate.
                                                ' TotalPostingLineCount is later compared with the
                                                ' number of postings deleted at save time.
                                                Dim dvPostingLines As DataView = GetView("Select * FROM FMAIF.SALES_INVOICE_POSTINGS P LEFT JOIN (Select INVOICE_ID, INVOICE_LINE_ID, VAT_CODE, VAT_RATE FROM FMAIF.SALES_INVOICE_LINES) L On L.INVOICE_LINE_ID = P.INVOICE_LINE_ID And L.INVOICE_ID = P.INVOICE_ID WHERE P.INVOICE_ID = " & dvSourceInvoices.Table.Rows(lngRow).Item(0))
                                                TotalPostingLineCount = dvPostingLines.Count
                                                Dim decTotalAmount As Decimal = 0
                                                Dim decTGrossActual As Decimal = 0
                                                Dim decTNetHome As Decimal = 0
                                                Dim decTVatHome As Decimal = 0
                                                ' Counts the deferred revenue postings met so far
                                                ' and numbers their sets in the deferred revenue
                                                ' lines.
                                                Dim intTotalVatDivisorCount As Integer = 0
                                                Dim lngPostingLineCounter As Long

                                                ' Each Exit For in this loop leaves
                                                ' lngPostingLineCounter below the posting count, and
                                                ' the check after the loop reads that as a failed
                                                ' invoice. The inner loops over analysis codes and
                                                ' revenue rows need their own checks, because Exit
                                                ' For leaves only the innermost loop.
                                                For lngPostingLineCounter = 0 To dvPostingLines.Count - 1
                                                    ' A posting with a null net amount rejects the
                                                    ' invoice. One with a zero amount is skipped here
                                                    ' but still counts toward the delete check.
                                                    If IsDBNull(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("AMOUNT_NET_ACTUAL")) Then
                                                        RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.PostingLineAmountRequired, FMACompany, dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_LINE_ID"), dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_POSTING_ID"))
                                                        Exit For
                                                    End If

                                                    'Ignore blank posting lines
                                                    If dvPostingLines.Table.Rows(lngPostingLineCounter).Item("AMOUNT_NET_ACTUAL") <> 0 Then
                                                        ' IsValidAccountCode is given the customer account
                                                        ' view built at the start. Here -1 is passed for the
                                                        ' two trailing ids, whereas the deferred revenue
                                                        ' check passes the invoice id and the revenue line
                                                        ' id.
                                                        If Not IsValidAccountCode(FMACompany, dvCheckCustomerEmail, dvPostingLines.Table.Rows(lngPostingLineCounter).Item("ACCOUNT"), dvSourceInvoices.Table.Rows(lngRow).Item(0), dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_LINE_ID"), dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_POSTING_ID"), -1, -1) Then
                                                            Exit For
                                                        End If

                                                        ' A fresh booking-code validator for the company is
                                                        ' built for each non-zero posting, and it also
                                                        ' serves that posting's deferred revenue rows. The
                                                        ' account must exist as a contra account and must
                                                        ' allow the header currency.
                                                        Dim objValidContraAccount As New clsValidFMABookingCodes(FMACompany)
                                                        If Not objValidContraAccount.ValidContraAccount(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("ACCOUNT")) Then
                                                            RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.AccountCodeDoesNotExist, FMACompany, dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_LINE_ID"), dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_POSTING_ID"))
                                                            Exit For
                                                        End If

                                                        If Not objValidContraAccount.ValidContraAccountCurrency(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("ACCOUNT"), mdtHeader.Rows(0).Item("CURRENCY_CODE")) Then
                                                            RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.AccountCodeNotValidWithCurrency, FMACompany, dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_LINE_ID"), dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_POSTING_ID"))
                                                            Exit For
                                                        End If

                                                        ' Index 0 checks the cost centre with the project as
                                                        ' its partner, 1 the project with the cost centre, 2
                                                        ' the A code, and 3 the fixed asset against the
                                                        ' posting account. A given code must be valid and
                                                        ' allowed under the account's analysis rule, and a
                                                        ' missing one must not be required. Failures use
                                                        ' status 340 plus the index or 330 plus the index,
                                                        ' so an invalid project gives 341 and a missing A
                                                        ' code gives 332.
                                                        Dim strContraAccountRule As String = objValidContraAccount.FMAAnalysisRule(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("ACCOUNT"))
                                                        Dim intA_CodeIndex As Integer = 0
                                                        For intA_CodeIndex = 0 To 3
                                                            Dim strA_CodeValue As String = ""
                                                            Dim strA_CodeValue2 As String = ""
                                                            Dim strFixedAssetNumberCell As String = ""
                                                            Select Case intA_CodeIndex
                                                                Case 0
                                                                    strA_CodeValue = CNullStr(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("COST_CENTRE"))
                                                                    strA_CodeValue2 = CNullStr(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("PROJECT"))
                                                                Case 1
                                                                    strA_CodeValue = CNullStr(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("PROJECT"))
                                                                    strA_CodeValue2 = CNullStr(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("COST_CENTRE"))
                                                                Case 2
                                                                    strA_CodeValue = CNullStr(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("A_CODE"))
                                                                Case 3
                                                                    strA_CodeValue = CNullStr(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("FIXED_ASSET"))
                                                                    strFixedAssetNumberCell = dvPostingLines.Table.Rows(lngPostingLineCounter).Item("ACCOUNT")

                                                            End Select
                                                            If strA_CodeValue.Length > 0 Then
                                                                'Code specified must be validated as a 
                                                                'minimum
                                                                If Not objValidContraAccount.AnalysisCodeValid(intA_CodeIndex, strA_CodeValue, strFixedAssetNumberCell) _
                                                                        Or Not objValidContraAccount.AnalysisCodeAllowed(intA_CodeIndex, strContraAccountRule, strA_CodeValue2) Then

                                                                    RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), CType(340 + intA_CodeIndex, FMASalesInvoiceImportStatusCode), FMACompany, dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_LINE_ID"), dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_POSTING_ID"))
                                                                    Exit For
                                                                End If
                                                            ElseIf objValidContraAccount.AnalysisCodeRequired(intA_CodeIndex, strContraAccountRule, strA_CodeValue2) Then
                                                                'Code not specified but required
                                                                RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), CType(330 + intA_CodeIndex, FMASalesInvoiceImportStatusCode), FMACompany, dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_LINE_ID"), dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_POSTING_ID"))
                                                                Exit For
                                                            End If
                                                        Next intA_CodeIndex

                                                        ' A completed loop leaves the index at 4, so any
                                                        ' other value means an analysis check rejected the
                                                        ' invoice and the posting loop must stop too.
                                                        If intA_CodeIndex <> 4 Then
                                                            Exit For
                                                        End If

                                                        ' Even when each code is valid alone, the
                                                        ' combination of account, project, cost centre and A
                                                        ' code must pass FMAPostingAllowed.
                                                        If Not objValidContraAccount.FMAPostingAllowed(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("ACCOUNT"), CNullStr(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("PROJECT")), CNullStr(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("COST_CENTRE")), CNullStr(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("A_CODE")), DBIsSQLServer()) Then
                                                            RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.BookingCodesInvalidAgainstContra, FMACompany, dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_LINE_ID"), dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_POSTING_ID"))
                                                            Exit For
                                                        End If

                                                        'Prepare data for Postings Line level record.
                                                        '--------------------------------------------
                                                        With mdtPostingsLines
                                                            .Rows.Add()
                                                            ' DETAIL_ID is the row's 1-based position in
                                                            ' mdtPostingsLines, so skipped zero postings leave
                                                            ' no gaps.
                                                            .Rows(.Rows.Count - 1).Item("DETAIL_ID") = .Rows.Count
                                                            .Rows(.Rows.Count - 1).Item("ACCOUNT") = dvPostingLines.Table.Rows(lngPostingLineCounter).Item("ACCOUNT")
                                                            .Rows(.Rows.Count - 1).Item("DEBIT_OR_CREDIT") = dvPostingLines.Table.Rows(lngPostingLineCounter).Item("DEBIT_OR_CREDIT")

                                                            ' For a foreign currency, home amounts are built
                                                            ' from running totals so rounding does not drift.
                                                            ' Each line's home net is the rounded cumulative
                                                            ' actual net times the multiplier, less the home net
                                                            ' already booked. With multiplier 0.5 and two lines
                                                            ' of 0.01, taking DBValueCorrection as leaving
                                                            ' values unchanged, the first line gets 0.01 and the
                                                            ' second 0.00, matching 0.02 times 0.5 rounded away
                                                            ' from zero instead of 0.02. VAT home follows the
                                                            ' same pattern on cumulative gross, so home net plus
                                                            ' home VAT equals the rounded cumulative gross.
                                                            If blnCurrencySpecified Then
                                                                .Rows(.Rows.Count - 1).Item("NET_AMOUNT_ACT") = DBValueCorrection(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("AMOUNT_NET_ACTUAL"))
                                                                ' A zero or null VAT on the posting is replaced by
                                                                ' LineVAT at the rate of the joined invoice line.
                                                                If CNullDec(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("AMOUNT_VAT_ACTUAL")) <> 0 Then
                                                                    .Rows(.Rows.Count - 1).Item("VAT_ACTUAL") = DBValueCorrection(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("AMOUNT_VAT_ACTUAL"))
                                                                Else
                                                                    .Rows(.Rows.Count - 1).Item("VAT_ACTUAL") = DBValueCorrection(LineVat.LineVAT(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("AMOUNT_NET_ACTUAL"), dvPostingLines.Table.Rows(lngPostingLineCounter).Item("VAT_RATE"), False))
                                                                End If
                                                                .Rows(.Rows.Count - 1).Item("NET_AMOUNT_HOME") = DBValueCorrection(Math.Round((decTotalAmount + dvPostingLines.Table.Rows(lngPostingLineCounter).Item("AMOUNT_NET_ACTUAL")) * dblConvRateMultiplier, 2, MidpointRounding.AwayFromZero)) - decTNetHome
                                                                decTGrossActual += DBValueCorrectionRev(.Rows(.Rows.Count - 1).Item("VAT_ACTUAL")) + dvPostingLines.Table.Rows(lngPostingLineCounter).Item("AMOUNT_NET_ACTUAL")
                                                                Dim decTGrossHome As Decimal = DBValueCorrection(Math.Round(decTGrossActual * dblConvRateMultiplier, 2, MidpointRounding.AwayFromZero)) - decTNetHome
                                                                decTNetHome += .Rows(.Rows.Count - 1).Item("NET_AMOUNT_HOME")
                                                                .Rows(.Rows.Count - 1).Item("VAT_HOME") = decTGrossHome - .Rows(.Rows.Count - 1).Item("NET_AMOUNT_HOME") - decTVatHome
                                                                decTVatHome += .Rows(.Rows.Count - 1).Item("VAT_HOME")
                                                            Else
                                                                'Actual amounts are zero in the home currency
                                                                .Rows(.Rows.Count - 1).Item("NET_AMOUNT_ACT") = 0
                                                                ' In the home currency the actual columns are zero
                                                                ' and the supplied amounts go into the home columns,
                                                                ' with the same VAT fallback.
                                                                .Rows(.Rows.Count - 1).Item("NET_AMOUNT_HOME") = DBValueCorrection(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("AMOUNT_NET_ACTUAL"))
                                                                .Rows(.Rows.Count - 1).Item("VAT_ACTUAL") = 0
                                                                If CNullDec(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("AMOUNT_VAT_ACTUAL")) <> 0 Then
                                                                    .Rows(.Rows.Count - 1).Item("VAT_HOME") = DBValueCorrection(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("AMOUNT_VAT_ACTUAL"))
                                                                Else
                                                                    .Rows(.Rows.Count - 1).Item("VAT_HOME") = DBValueCorrection(LineVat.LineVAT(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("AMOUNT_NET_ACTUAL"), dvPostingLines.Table.Rows(lngPostingLineCounter).Item("VAT_RATE"), False))
                                                                End If
                                                            End If
                                                            ' The posting takes the VAT code of its joined
                                                            ' invoice line, which may be null when the line had
                                                            ' no code, and the header currency.
                                                            .Rows(.Rows.Count - 1).Item("VAT_CODE") = dvPostingLines.Table.Rows(lngPostingLineCounter).Item("VAT_CODE")
                                                            .Rows(.Rows.Count - 1).Item("CURRENCY") = mdtHeader.Rows(0).Item("CURRENCY_CODE")
                                                            .Rows(.Rows.Count - 1).Item("BOOK_TEXT") = CNullStr(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("BOOK_TEXT"))
                                                            ' CNullStr has already turned null into text, so an
                                                            ' empty posting book text takes the header's book
                                                            ' text, which was checked above to be non-empty.
                                                            If IsDBNull(.Rows(.Rows.Count - 1).Item("BOOK_TEXT")) OrElse .Rows(.Rows.Count - 1).Item("BOOK_TEXT").ToString.Length = 0 Then
                                                                .Rows(.Rows.Count - 1).Item("BOOK_TEXT") = CNullStr(mdtPostingsHeader.Rows(0).Item("BOOK_TEXT"))
                                                            End If
                                                            .Rows(.Rows.Count - 1).Item("V_CODE") = CNullStr(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("V_CODE"))
                                                            ' The analysis code field is twelve characters. C
                                                            ' right-aligns the cost centre; P, A and F
                                                            ' left-align the project, A code or fixed asset; and
                                                            ' B joins project and cost centre without padding.
                                                            ' Any other type, blank included, leaves both type
                                                            ' and code blank.
                                                            Select Case CNullStr(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("V_CODE"))
                                                                Case "C"
                                                                    .Rows(.Rows.Count - 1).Item("A_CODES") = CStr(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("COST_CENTRE")).PadLeft(12, " "c)
                                                                Case "P"
                                                                    .Rows(.Rows.Count - 1).Item("A_CODES") = CStr(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("PROJECT")).PadRight(12, " "c)
                                                                Case "B"
                                                                    .Rows(.Rows.Count - 1).Item("A_CODES") = dvPostingLines.Table.Rows(lngPostingLineCounter).Item("PROJECT") & dvPostingLines.Table.Rows(lngPostingLineCounter).Item("COST_CENTRE")
                                                                Case "A"
                                                                    .Rows(.Rows.Count - 1).Item("A_CODES") = CStr(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("A_CODE")).PadRight(12, " "c)
                                                                Case "F"
                                                                    .Rows(.Rows.Count - 1).Item("A_CODES") = CStr(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("FIXED_ASSET")).PadRight(12, " "c)
                                                                Case Else
                                                                    'Ignore other Analysis types
                                                                    .Rows(.Rows.Count - 1).Item("V_CODE") = Space(1)
                                                                    .Rows(.Rows.Count - 1).Item("A_CODES") = Space(12)
                                                            End Select
                                                            'NOTE:Analysis type 2 and analysis code 2 are always
                                                            '     empty for Sales Invoice postings.
                                                            .Rows(.Rows.Count - 1).Item("V_CODE_2") = Space(1)
                                                            .Rows(.Rows.Count - 1).Item("A_CODES_2") = Space(12)

                                                            .Rows(.Rows.Count - 1).Item("MATCH_NO") = Space(1)

                                                            'Increment totals
                                                            decTotalAmount += dvPostingLines.Table.Rows(lngPostingLineCounter).Item("AMOUNT_NET_ACTUAL")
                                                            ' decTotalAmount and decTotalNetAmounts both collect
                                                            ' the actual net. The VAT total adds the stored
                                                            ' actual VAT for a foreign currency and the home VAT
                                                            ' otherwise, divided by DBValueCorrection(1) before
                                                            ' adding.
                                                            decTotalNetAmounts += dvPostingLines.Table.Rows(lngPostingLineCounter).Item("AMOUNT_NET_ACTUAL")
                                                            If blnCurrencySpecified Then
                                                                decTotalVatAmounts += .Rows(.Rows.Count - 1).Item("VAT_ACTUAL") / DBValueCorrection(1)
                                                            Else
                                                                decTotalVatAmounts += .Rows(.Rows.Count - 1).Item("VAT_HOME") / DBValueCorrection(1)
                                                            End If
                                                        End With 'mdtPostingsLines
                                                        '--------------------------------------------

                                                        'Deferred Revenue
                                                        Dim blnDeferredRevenue As Boolean = False
                                                        Try
                                                            ' A missing DEFERRED_RV column, or a value that does
                                                            ' not convert to Boolean, leaves the posting as not
                                                            ' deferred.
                                                            blnDeferredRevenue = Not IsDBNull(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("DEFERRED_RV")) AndAlso CBool(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("DEFERRED_RV"))
                                                        Catch ex As Exception
                                                        End Try

                                                        If blnDeferredRevenue Then
                                                            ' Reads the deferred revenue header joined to every
                                                            ' revenue line of this posting. Each row is one
                                                            ' revenue line, and START_DATE, OCCURRENCES and
                                                            ' DAY_OF_PERIOD are read from the first row.
                                                            Dim cmdRevenueInsert As OleDbCommand = New OleDbCommand("Select * From FMAIF.SALES_INVOICE_RVH h Inner Join FMAIF.SALES_INVOICE_RVL l On h.INVOICE_ID = l.INVOICE_ID Where l.INVOICE_ID = ? And l.INVOICE_LINE_ID = ? And l.INVOICE_POSTING_ID = ?")
                                                            cmdRevenueInsert.Parameters.AddWithValue("@InvoiceId", dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_ID"))
                                                            cmdRevenueInsert.Parameters.AddWithValue("@InvoiceLineId", dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_LINE_ID"))
                                                            cmdRevenueInsert.Parameters.AddWithValue("@InvoicePostingId", dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_POSTING_ID"))
                                                            Dim dvRevenue As DataView = GetView(cmdRevenueInsert, False)
                                                            ' A deferred posting with no revenue rows rejects
                                                            ' the invoice. Otherwise their count is added to
                                                            ' TotalPostingHeaderCount, which must equal the
                                                            ' number of revenue lines deleted at save time.
                                                            If dvRevenue.Count = 0 Then
                                                                RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.DeferredRevenueNoRecords, FMACompany, dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_LINE_ID"), dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_POSTING_ID"), dvSourceInvoices.Table.Rows(lngRow).Item(0))
                                                                Exit For
                                                            Else
                                                                TotalPostingHeaderCount += dvRevenue.Count
                                                            End If

                                                            ' The deferred revenue header is built and validated
                                                            ' only at the first deferred posting of the invoice,
                                                            ' so its start date, occurrences and day of period
                                                            ' apply to the whole invoice. Later deferred
                                                            ' postings only add their net amounts to
                                                            ' TOTAL_DEBITS.
                                                            If mdtPostingsHeaderRV Is Nothing Then
                                                                If IsDBNull(dvRevenue.Table.Rows(0).Item("START_DATE")) Then
                                                                    RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.DeferredRevenueStartDateRequired, FMACompany, dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_LINE_ID"), dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_POSTING_ID"), dvSourceInvoices.Table.Rows(lngRow).Item(0))
                                                                    Exit For
                                                                Else
                                                                    'Perform validation checks on postings.
                                                                    If Not IsNumericTJ(dvRevenue.Table.Rows(0).Item("OCCURRENCES")) OrElse CInt(dvRevenue.Table.Rows(0).Item("OCCURRENCES")) < 2 Then
                                                                        RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.DeferredRevenueOccurrencesNotValid, FMACompany, dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_LINE_ID"), dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_POSTING_ID"), dvSourceInvoices.Table.Rows(lngRow).Item(0))
                                                                        Exit For
                                                                    End If

                                                                    If Not (dvRevenue.Table.Rows(0).Item("DAY_OF_PERIOD").ToString.Trim.ToUpper.Equals("L") Or IsNumericTJ(dvRevenue.Table.Rows(0).Item("DAY_OF_PERIOD"))) Then
                                                                        RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.DeferredRevenueDayOfPeriodNotValid, FMACompany, dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_LINE_ID"), dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_POSTING_ID"), dvSourceInvoices.Table.Rows(lngRow).Item(0))
                                                                        Exit For
                                                                    End If

                                                                    'Prepare data for Postings Header record.
                                                                    '----------------------------------------
                                                                    InitialisePostingRVData()
                                                                    ' InitialisePostingRVData prepares the deferred
                                                                    ' revenue adapters. The header table is then created
                                                                    ' fresh and filled by mdaPostingsHeaderRV, so it has
                                                                    ' that adapter's columns before the single row is
                                                                    ' added.
                                                                    mdtPostingsHeaderRV = New DataTable
                                                                    mdaPostingsHeaderRV.Fill(mdtPostingsHeaderRV)
                                                                    With mdtPostingsHeaderRV
                                                                        .Rows.Add()
                                                                        .Rows(0).Item("DESCRIPTION") = ""
                                                                        .Rows(0).Item("VOUCHER_GROUP") = mdtHeader.Rows(0).Item("VOUCHER_GROUP")
                                                                        .Rows(0).Item("CURRENCY") = mdtHeader.Rows(0).Item("CURRENCY_CODE")
                                                                        'field width 2 right
                                                                        .Rows(0).Item("OCCURRENCES_USED") = "00"
                                                                        'field width 4 right
                                                                        .Rows(0).Item("REUSE_LINE_COUNT") = 0
                                                                        Dim dteCurrentDateTime As Date = Now
                                                                        ' The created and amended stamps share one reading
                                                                        ' of the clock, with dates as yyyyMMdd and the time
                                                                        ' as HHmmss; the next book date starts equal to the
                                                                        ' start date.
                                                                        .Rows(0).Item("CREATED_DATE") = dteCurrentDateTime.ToString("yyyyMMdd")
                                                                        .Rows(0).Item("CREATED_BY_S") = gApp.CurrentFMAUser.UserID
                                                                        .Rows(0).Item("AMENDED_DATE") = dteCurrentDateTime.ToString("yyyyMMdd")
                                                                        .Rows(0).Item("AMENDED_TIME") = dteCurrentDateTime.ToString("HHmmss")
                                                                        .Rows(0).Item("AMENDED_BY_S") = gApp.CurrentFMAUser.UserID
                                                                        .Rows(0).Item("START_BOOK_DATE") = Format(dvRevenue.Table.Rows(0).Item("START_DATE"), "yyyyMMdd")
                                                                        .Rows(0).Item("NEXT_BOOK_DATE") = .Rows(0).Item("START_BOOK_DATE")
                                                                        'field width 2 right
                                                                        .Rows(0).Item("DAY_OF_PERIOD") = If(IsNumericTJ(dvRevenue.Table.Rows(0).Item("DAY_OF_PERIOD")), Format(CInt(dvRevenue.Table.Rows(0).Item("DAY_OF_PERIOD")), "00"), "99")
                                                                        .Rows(0).Item("FREQUENCY_DAYS") = "00"
                                                                        'field width 2 right
                                                                        .Rows(0).Item("OCCURRENCES") = Format(CInt(dvRevenue.Table.Rows(0).Item("OCCURRENCES")), "00")
                                                                        ' TOTAL_DEBITS starts at this posting's net and
                                                                        ' grows with every later deferred posting of the
                                                                        ' invoice; CUMUL_DEBITS starts at 0.
                                                                        .Rows(0).Item("TOTAL_DEBITS") = DBValueCorrection(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("AMOUNT_NET_ACTUAL"))
                                                                        .Rows(0).Item("CUMUL_DEBITS") = 0
                                                                    End With
                                                                End If

                                                            Else
                                                                mdtPostingsHeaderRV.Rows(0).Item("TOTAL_DEBITS") += DBValueCorrection(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("AMOUNT_NET_ACTUAL"))
                                                            End If

                                                            intTotalVatDivisorCount += 1

                                                            Dim intLineNo As Integer = 1
                                                            Dim amountTotal As Decimal = 0
                                                            ' The revenue lines table is created at the first
                                                            ' deferred posting and then collects lines for every
                                                            ' deferred posting of the invoice.
                                                            If mdtPostingsLinesRV Is Nothing Then
                                                                mdtPostingsLinesRV = New DataTable
                                                                mdaPostingsLinesRV.Fill(mdtPostingsLinesRV)
                                                            End If
                                                            With mdtPostingsLinesRV
                                                                ' The first revenue line for a posting repeats its
                                                                ' account, analysis and book text with debit and
                                                                ' credit swapped. REUSE_LINE_COUNT on the header is
                                                                ' raised and stored as four digits, then used as
                                                                ' this line's REUSE_SEQUENCE.
                                                                .Rows.Add()
                                                                mdtPostingsHeaderRV.Rows(0).Item("REUSE_LINE_COUNT") = Format(CInt(mdtPostingsHeaderRV.Rows(0).Item("REUSE_LINE_COUNT")) + 1, "0000")
                                                                .Rows(.Rows.Count - 1).Item("ACCOUNT_8") = mdtPostingsLines.Rows(mdtPostingsLines.Rows.Count - 1).Item("ACCOUNT")
                                                                .Rows(.Rows.Count - 1).Item("ANALYSIS_TYPE_S") = mdtPostingsLines.Rows(mdtPostingsLines.Rows.Count - 1).Item("V_CODE")
                                                                .Rows(.Rows.Count - 1).Item("ANALYSIS_CODE") = mdtPostingsLines.Rows(mdtPostingsLines.Rows.Count - 1).Item("A_CODES")
                                                                .Rows(.Rows.Count - 1).Item("EXTENDED_TEXT") = mdtPostingsLines.Rows(mdtPostingsLines.Rows.Count - 1).Item("BOOK_TEXT")
                                                                If mdtPostingsLines.Rows(mdtPostingsLines.Rows.Count - 1).Item("DEBIT_OR_CREDIT").ToString.Equals("D") Then
                                                                    .Rows(.Rows.Count - 1).Item("DEBIT_CREDIT_S") = "C"
                                                                Else
                                                                    .Rows(.Rows.Count - 1).Item("DEBIT_CREDIT_S") = "D"
                                                                End If

                                                                'Set Normal and Final Amounts.
                                                                SetReuseNormalAndFinalAmounts(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("AMOUNT_NET_ACTUAL"), CInt(dvRevenue.Table.Rows(0).Item("OCCURRENCES")), decNA, decNFV, 2)
                                                                .Rows(.Rows.Count - 1).Item("CURR_AMT") = DBValueCorrection(decNA)
                                                                .Rows(.Rows.Count - 1).Item("CURR_AMT_FINAL") = DBValueCorrection(decNFV)

                                                                If blnCurrencySpecified Then
                                                                    SetReuseNormalAndFinalAmounts(DBValueCorrectionRev(mdtPostingsLines.Rows(mdtPostingsLines.Rows.Count - 1).Item("NET_AMOUNT_HOME")), CInt(dvRevenue.Table.Rows(0).Item("OCCURRENCES")), decNA, decNFV, 2)
                                                                    .Rows(.Rows.Count - 1).Item("REUSE_AMOUNT") = DBValueCorrection(decNA)
                                                                    .Rows(.Rows.Count - 1).Item("REUSE_AMT_FINAL") = DBValueCorrection(decNFV)
                                                                Else
                                                                    .Rows(.Rows.Count - 1).Item("REUSE_AMOUNT") = .Rows(.Rows.Count - 1).Item("CURR_AMT")
                                                                    .Rows(.Rows.Count - 1).Item("REUSE_AMT_FINAL") = .Rows(.Rows.Count - 1).Item("CURR_AMT_FINAL")
                                                                End If

                                                                .Rows(.Rows.Count - 1).Item("REUSE_SEQUENCE") = mdtPostingsHeaderRV.Rows(0).Item("REUSE_LINE_COUNT")
                                                                ' SET_NO ties together all revenue lines of one
                                                                ' deferred posting. SET_LINE_NO is 1 for the
                                                                ' reversing line and runs from 2 for each revenue
                                                                ' row.
                                                                .Rows(.Rows.Count - 1).Item("SET_NO") = intTotalVatDivisorCount
                                                                .Rows(.Rows.Count - 1).Item("SET_LINE_NO") = intLineNo

                                                                Dim decAmountTotal As Decimal = 0
                                                                Dim intRevenueRow As Integer = 0
                                                                ' Each revenue row is validated like a posting: its
                                                                ' account through IsValidAccountCode, the posting's
                                                                ' analysis codes against the revenue account's rule,
                                                                ' then FMAPostingAllowed. The codes always come from
                                                                ' the posting, not from the revenue row.
                                                                For intRevenueRow = 0 To dvRevenue.Count - 1
                                                                    Dim drvRevenue As DataRowView = dvRevenue.Item(intRevenueRow)
                                                                    If Not IsValidAccountCode(FMACompany, dvCheckCustomerEmail, drvRevenue.Item("ACCOUNT"), dvSourceInvoices.Table.Rows(lngRow).Item(0), dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_LINE_ID"), dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_POSTING_ID"), dvSourceInvoices.Table.Rows(lngRow).Item(0), drvRevenue.Item("INVOICE_RVL_ID")) Then
                                                                        'Rejection handled inside the account check.
                                                                        Exit For
                                                                    End If

                                                                    ' The analysis rule is read for the revenue account,
                                                                    ' so a code that the posting account accepts can
                                                                    ' still be rejected for the revenue account.
                                                                    Dim strRevenueAccountRule As String = objValidContraAccount.FMAAnalysisRule(drvRevenue.Item("ACCOUNT"))
                                                                    Dim intA_CodeIndex2 As Integer = 0
                                                                    For intA_CodeIndex2 = 0 To 3
                                                                        Dim strA_CodeValue As String = ""
                                                                        Dim strA_CodeValue2 As String = ""
                                                                        Dim strFixedAssetNumberCell As String = ""
                                                                        Select Case intA_CodeIndex2
                                                                            Case 0
                                                                                strA_CodeValue = CNullStr(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("COST_CENTRE"))
                                                                                strA_CodeValue2 = CNullStr(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("PROJECT"))
                                                                            Case 1
                                                                                strA_CodeValue = CNullStr(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("PROJECT"))
                                                                                strA_CodeValue2 = CNullStr(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("COST_CENTRE"))
                                                                            Case 2
                                                                                strA_CodeValue = CNullStr(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("A_CODE"))
                                                                            Case 3
                                                                                strA_CodeValue = CNullStr(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("FIXED_ASSET"))
                                                                                strFixedAssetNumberCell = drvRevenue.Item("ACCOUNT")
                                                                        End Select
                                                                        If strA_CodeValue.Length > 0 Then
                                                                            'Code specified must be validated as a 
                                                                            'minimum
                                                                            If Not objValidContraAccount.AnalysisCodeValid(intA_CodeIndex2, strA_CodeValue, strFixedAssetNumberCell) _
                                                                                    Or Not objValidContraAccount.AnalysisCodeAllowed(intA_CodeIndex2, strRevenueAccountRule, strA_CodeValue2) Then

                                                                                RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), CType(340 + intA_CodeIndex2, FMASalesInvoiceImportStatusCode), FMACompany, dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_LINE_ID"), dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_POSTING_ID"))
                                                                                Exit For
                                                                            End If
                                                                        ElseIf objValidContraAccount.AnalysisCodeRequired(intA_CodeIndex2, strRevenueAccountRule, strA_CodeValue2) Then
                                                                            'Code not specified but required
                                                                            RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), CType(330 + intA_CodeIndex2, FMASalesInvoiceImportStatusCode), FMACompany, dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_LINE_ID"), dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_POSTING_ID"))
                                                                            Exit For
                                                                        End If
                                                                    Next intA_CodeIndex2
                                                                    ' An index other than 4 means an analysis check
                                                                    ' failed. This Exit For and the next one leave only
                                                                    ' the revenue row loop.
                                                                    If intA_CodeIndex2 <> 4 Then
                                                                        Exit For
                                                                    ElseIf Not objValidContraAccount.FMAPostingAllowed(drvRevenue.Item("ACCOUNT"), CNullStr(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("PROJECT")), CNullStr(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("COST_CENTRE")), CNullStr(dvPostingLines.Table.Rows(lngPostingLineCounter).Item("A_CODE")), DBIsSQLServer()) Then
                                                                        RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.BookingCodesInvalidAgainstContra, FMACompany, dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_LINE_ID"), dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_POSTING_ID"))
                                                                        Exit For
                                                                    End If

                                                                    ' Each revenue row raises REUSE_LINE_COUNT and takes
                                                                    ' the new value as its REUSE_SEQUENCE, so sequences
                                                                    ' run on across all deferred postings of the
                                                                    ' invoice.
                                                                    .Rows.Add()
                                                                    mdtPostingsHeaderRV.Rows(0).Item("REUSE_LINE_COUNT") = Format(CInt(mdtPostingsHeaderRV.Rows(0).Item("REUSE_LINE_COUNT")) + 1, "0000")
                                                                    .Rows(.Rows.Count - 1).Item("ACCOUNT_8") = drvRevenue.Item("ACCOUNT")
                                                                    .Rows(.Rows.Count - 1).Item("ANALYSIS_TYPE_S") = mdtPostingsLines.Rows(mdtPostingsLines.Rows.Count - 1).Item("V_CODE")
                                                                    .Rows(.Rows.Count - 1).Item("ANALYSIS_CODE") = mdtPostingsLines.Rows(mdtPostingsLines.Rows.Count - 1).Item("A_CODES")
                                                                    .Rows(.Rows.Count - 1).Item("EXTENDED_TEXT") = mdtPostingsLines.Rows(mdtPostingsLines.Rows.Count - 1).Item("BOOK_TEXT")
                                                                    ' Revenue rows keep the posting's own debit or
                                                                    ' credit, the opposite of the reversing line above.
                                                                    .Rows(.Rows.Count - 1).Item("DEBIT_CREDIT_S") = mdtPostingsLines.Rows(mdtPostingsLines.Rows.Count - 1).Item("DEBIT_OR_CREDIT")

                                                                    SetReuseNormalAndFinalAmounts(drvRevenue.Item("AMOUNT_NET_ACTUAL"), CInt(dvRevenue.Table.Rows(0).Item("OCCURRENCES")), decNA, decNFV, 2)
                                                                    .Rows(.Rows.Count - 1).Item("CURR_AMT") = DBValueCorrection(decNA)
                                                                    .Rows(.Rows.Count - 1).Item("CURR_AMT_FINAL") = DBValueCorrection(decNFV)

                                                                    If blnCurrencySpecified Then
                                                                        ' Each revenue row's home amount is its actual
                                                                        ' amount times the multiplier, rounded. The last row
                                                                        ' instead takes the posting's home net less the rows
                                                                        ' before it, so the rows add up exactly. With
                                                                        ' multiplier 0.5, a posting of 10.00 giving 5.00
                                                                        ' home, and rows of 3.33 and 6.67, the first row
                                                                        ' gets 1.67 and the last 3.33 rather than 3.34.
                                                                        Dim decLineAmount As Decimal = Math.Round(drvRevenue.Item("AMOUNT_NET_ACTUAL") * dblConvRateMultiplier, 2, MidpointRounding.AwayFromZero)
                                                                        If intRevenueRow = dvRevenue.Count - 1 Then
                                                                            decLineAmount = DBValueCorrectionRev(mdtPostingsLines.Rows(mdtPostingsLines.Rows.Count - 1).Item("NET_AMOUNT_HOME")) - decAmountTotal
                                                                        End If
                                                                        SetReuseNormalAndFinalAmounts(decLineAmount, CInt(dvRevenue.Table.Rows(0).Item("OCCURRENCES")), decNA, decNFV, 2)
                                                                        decAmountTotal += decLineAmount

                                                                        .Rows(.Rows.Count - 1).Item("REUSE_AMOUNT") = DBValueCorrection(decNA)
                                                                        .Rows(.Rows.Count - 1).Item("REUSE_AMT_FINAL") = DBValueCorrection(decNFV)
                                                                    Else
                                                                        .Rows(.Rows.Count - 1).Item("REUSE_AMOUNT") = .Rows(.Rows.Count - 1).Item("CURR_AMT")
                                                                        .Rows(.Rows.Count - 1).Item("REUSE_AMT_FINAL") = .Rows(.Rows.Count - 1).Item("CURR_AMT_FINAL")
                                                                    End If

                                                                    .Rows(.Rows.Count - 1).Item("REUSE_SEQUENCE") = mdtPostingsHeaderRV.Rows(0).Item("REUSE_LINE_COUNT")
                                                                    .Rows(.Rows.Count - 1).Item("SET_NO") = intTotalVatDivisorCount
                                                                    intLineNo += 1
                                                                    .Rows(.Rows.Count - 1).Item("SET_LINE_NO") = intLineNo

                                                                    'Track the total to check the schedule is consistent with the posting.
                                                                    amountTotal += drvRevenue.Item("AMOUNT_NET_ACTUAL")

                                                                Next
                                                            End With 'mdtPostingsLinesRV

                                                            ' The revenue rows' actual amounts must add up
                                                            ' exactly to the posting's actual net; otherwise the
                                                            ' invoice is rejected.
                                                            If amountTotal <> dvPostingLines.Table.Rows(lngPostingLineCounter).Item("AMOUNT_NET_ACTUAL") Then
                                                                RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.DeferredRevenueCreditDoNotEqualDebits, FMACompany, dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_LINE_ID"), dvPostingLines.Table.Rows(lngPostingLineCounter).Item("INVOICE_POSTING_ID"), dvSourceInvoices.Table.Rows(lngRow).Item(0))
                                                                Exit For
                                                            End If
                                                        End If
                                                    End If
                                                Next lngPostingLineCounter

                                                'If there was any invalid data THEN do not continue to process the Invoice
                                                If lngPostingLineCounter >= dvPostingLines.Count Then
                                                    ' With gross-only lines, the postings' net total
                                                    ' plus their VAT total must equal the invoice
                                                    ' amount; otherwise the net total alone must equal
                                                    ' it.
                                                    If blnForceTotalAmountError Then
                                                        'Validate the posting total + VAT.
                                                        If (decTotalAmount + decTotalVatAmounts) <> dvInvoice.Table.Rows(0).Item("INVOICE_AMOUNT") Then
                                                            RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.PostingTotalNotEqualToInvoiceValue, FMACompany)
                                                            GoTo NextLine
                                                        End If
                                                    ElseIf decTotalAmount <> dvInvoice.Table.Rows(0).Item("INVOICE_AMOUNT") Then
                                                        RejectInvoiceImport(dvSourceInvoices.Table.Rows(lngRow).Item(0), FMASalesInvoiceImportStatusCode.PostingTotalNotEqualToInvoiceValue, FMACompany)
                                                        GoTo NextLine
                                                    End If

                                                    ' An e-mail address on the staging invoice takes
                                                    ' precedence over the customer's address. The
                                                    ' document is printed when neither address exists or
                                                    ' OnlyPrintInvoices is set. When
                                                    ' InvoicingDoNotGenerateDocs is set, no document is
                                                    ' made at all.
                                                    Dim blnIsPrintDelivery As Boolean = False
                                                    Dim strEmailAddress As String = ""
                                                    If CNullStr(dvInvoice.Table.Rows(0).Item("CUSTOMER_EMAIL")).Trim.Length > 0 Then
                                                        strEmailAddress = CNullStr(dvInvoice.Table.Rows(0).Item("CUSTOMER_EMAIL")).Trim
                                                    Else
                                                        strEmailAddress = CNullStr(dvCustomerDetails.Table.Rows(0).Item("EMAIL")).Trim
                                                    End If
                                                    If (strEmailAddress.Length = 0 Or OnlyPrintInvoices) And Not InvoicingDoNotGenerateDocs Then
                                                        blnIsPrintDelivery = True
                                                        ' The print dialog is shown at most once per run.
                                                        ' Cancelling it ends the whole import at once, which
                                                        ' leaves this invoice and all later ones unsaved and
                                                        ' the final status labels unrefreshed.
                                                        If strActualPrinter.Length = 0 Then
                                                            If PrintDialog Is Nothing Then
                                                                PrintDialog = New System.Windows.Forms.PrintDialog()
                                                            End If
                                                            If PrintDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                                                                strActualPrinter = PrintDialog.PrinterSettings.PrinterName
                                                                Dim intPaperSourceKind As Integer = PrintDialog.PrinterSettings.DefaultPageSettings.PaperSource.RawKind
                                                            Else
                                                                RejectedCount = lngRow - lngImportedCount
                                                                Exit Sub
                                                            End If
                                                        End If
                                                    End If

                                                    gTrace.Trace("Invoice Ready For Saving" & StrDup(10, vbTab) & "Invoice #" & intInvoiceCount & vbTab & gTrace.TraceTimeString("Total Time:-", swOverAll.Elapsed) & vbTab & gTrace.TraceTimeString("This Invoice So Far:-", swOverAll.Elapsed - tsTimeInvoice) & vbTab & gTrace.TraceTimeString("Step Time:-", swOverAll.Elapsed - tsTimeStep))
                                                    tsTimeStep = swOverAll.Elapsed

                                                    ' Everything from voucher numbering to deleting the
                                                    ' staging rows runs in one transaction on mCnn, so
                                                    ' any failure in this block rolls back the inserts
                                                    ' and deletes together.
                                                    If mCnn.State = ConnectionState.Closed Then
                                                        mCnn.Open()
                                                    End If
                                                    mdbTrans = mCnn.BeginTransaction
                                                    Dim lngInvoiceId As Integer
                                                    Try

                                                        'Obtain Voucher Number.
                                                        '-------------------------------------------------
                                                        If mdtHeader.Rows(0).Item("VOUCHER_NUMBER") Is Nothing OrElse mdtHeader.Rows(0).Item("VOUCHER_NUMBER").ToString.Trim.Length <> 6 Then
                                                            ' A voucher number that is not exactly six
                                                            ' characters after trimming is drawn from
                                                            ' GetVoucherNumberTrans, which is given the same
                                                            ' connection and transaction.
                                                            mdtHeader.Rows(0).Item("VOUCHER_NUMBER") = GetVoucherNumberTrans(CStr(mdtHeader.Rows(0).Item("VOUCHER_GROUP")), FMACompany, mCnn, mdbTrans)
                                                        End If

                                                        'Execute update commands contiguously because of table & field dependency.
                                                        '-----------------------------------------------------------------------
                                                        mdaHeader.InsertCommand.Transaction = mdbTrans
                                                        ' Each adapter's insert command is pointed at this
                                                        ' connection and transaction before Update. The
                                                        ' header goes first because its insert returns the
                                                        ' new invoice id through the InvoiceId parameter,
                                                        ' and every child table is stamped with that id
                                                        ' before its own Update.
                                                        mdaHeader.InsertCommand.Connection = mCnn
                                                        mdaHeader.Update(mdtHeader)
                                                        lngInvoiceId = mdaHeader.InsertCommand.Parameters.Item("InvoiceId").Value

                                                        Dim drDetail As DataRow
                                                        For Each drDetail In mdtDetails.Rows
                                                            ' Detail rows learn their invoice id only here,
                                                            ' after the header insert.
                                                            drDetail.Item("INVOICE_ID") = lngInvoiceId
                                                        Next drDetail
                                                        mdaDetails.InsertCommand.Transaction = mdbTrans
                                                        mdaDetails.InsertCommand.Connection = mCnn
                                                        mdaDetails.Update(mdtDetails)

                                                        'Prepare to save Invoice Postings data.
                                                        '--------------------------------------
                                                        With mdtPostingsHeader
                                                            ' The postings header also receives the voucher
                                                            ' number, which may have just been allocated.
                                                            .Rows(0).Item("INVOICE_ID") = lngInvoiceId
                                                            .Rows(0).Item("VOUCHER_NUMBER") = mdtHeader.Rows(0).Item("VOUCHER_NUMBER")
                                                        End With
                                                        mdaPostingsHeader.InsertCommand.Transaction = mdbTrans
                                                        mdaPostingsHeader.InsertCommand.Connection = mCnn
                                                        mdaPostingsHeader.Update(mdtPostingsHeader)

                                                        Dim dtrRow As DataRow
                                                        For Each dtrRow In mdtPostingsLines.Rows
                                                            dtrRow.Item("INVOICE_ID") = lngInvoiceId
                                                        Next
                                                        mdaPostingsLines.InsertCommand.Transaction = mdbTrans
                                                        mdaPostingsLines.InsertCommand.Connection = mCnn
                                                        mdaPostingsLines.Update(mdtPostingsLines)

                                                        With mdtPostingsTotals
                                                            .Rows(0).Item("INVOICE_ID") = lngInvoiceId
                                                            If blnCurrencySpecified Then
                                                                ' For a foreign currency, gross home is the rounded
                                                                ' total gross times the multiplier, and VAT home is
                                                                ' that figure less the rounded net home. Net 100,
                                                                ' VAT 20 and multiplier 0.8 give gross home 96.00
                                                                ' and VAT home 16.00. In the home currency the
                                                                ' actual columns are zero.
                                                                .Rows(0).Item("GROSS_HOME") = DBValueCorrection(Math.Round((decTotalNetAmounts + decTotalVatAmounts) * dblConvRateMultiplier, 2, MidpointRounding.AwayFromZero))
                                                                .Rows(0).Item("GROSS_ACTUAL") = DBValueCorrection(decTotalNetAmounts + decTotalVatAmounts)
                                                                .Rows(0).Item("VAT_HOME") = .Rows(0).Item("GROSS_HOME") - DBValueCorrection(Math.Round(decTotalNetAmounts * dblConvRateMultiplier, 2, MidpointRounding.AwayFromZero))
                                                                .Rows(0).Item("VAT_ACTUAL") = DBValueCorrection(decTotalVatAmounts)
                                                            Else
                                                                .Rows(0).Item("GROSS_HOME") = DBValueCorrection(decTotalNetAmounts + decTotalVatAmounts)
                                                                .Rows(0).Item("GROSS_ACTUAL") = 0
                                                                .Rows(0).Item("VAT_HOME") = DBValueCorrection(decTotalVatAmounts)
                                                                .Rows(0).Item("VAT_ACTUAL") = 0
                                                            End If
                                                        End With
                                                        mdaPostingsTotals.InsertCommand.Transaction = mdbTrans
                                                        mdaPostingsTotals.InsertCommand.Connection = mCnn
                                                        mdaPostingsTotals.Update(mdtPostingsTotals)

                                                        If Not mdtPostingsHeaderRV Is Nothing Then
                                                            With mdtPostingsHeaderRV
                                                                ' The deferred revenue key is 0, the company, FMAINV
                                                                ' and the new invoice id as ten digits; for company
                                                                ' AB and id 42 it is 0ABFMAINV0000000042. The header
                                                                ' and every revenue line share it.
                                                                .Rows(0).Item("REUSE_DBKEY") = "0" & FMACompany & "FMAINV" & Format(lngInvoiceId, "0000000000")
                                                                .Rows(0).Item("POSTED_VOU_NO") = mdtHeader.Rows(0).Item("VOUCHER_NUMBER")
                                                            End With
                                                            mdaPostingsHeaderRV.InsertCommand.Transaction = mdbTrans
                                                            mdaPostingsHeaderRV.InsertCommand.Connection = mCnn
                                                            mdaPostingsHeaderRV.Update(mdtPostingsHeaderRV)

                                                            Dim dtrRowRev As DataRow
                                                            For Each dtrRowRev In mdtPostingsLinesRV.Rows
                                                                dtrRowRev.Item("REUSE_DBKEY") = "0" & FMACompany & "FMAINV" & Format(lngInvoiceId, "0000000000")
                                                            Next
                                                            mdaPostingsLinesRV.InsertCommand.Transaction = mdbTrans
                                                            mdaPostingsLinesRV.InsertCommand.Connection = mCnn
                                                            mdaPostingsLinesRV.Update(mdtPostingsLinesRV)

                                                            ' Each delete of staging rows must remove the number
                                                            ' of rows counted during validation: at least one
                                                            ' revenue header, the revenue lines counted per
                                                            ' posting, all posting rows, all line rows and
                                                            ' exactly one invoice. Any mismatch raises an error,
                                                            ' so the Catch rolls the whole save back.
                                                            If ExecuteSQL("DELETE FROM FMAIF.SALES_INVOICE_RVH WHERE INVOICE_ID = " & dvSourceInvoices.Table.Rows(lngRow).Item(0), Cnn:=mCnn, Trans:=mdbTrans) = 0 Then
                                                                Err.Raise(-1)
                                                            End If

                                                            If ExecuteSQL("DELETE FROM FMAIF.SALES_INVOICE_RVL WHERE INVOICE_ID = " & dvSourceInvoices.Table.Rows(lngRow).Item(0), Cnn:=mCnn, Trans:=mdbTrans) <> TotalPostingHeaderCount Then
                                                                Err.Raise(-1)
                                                            End If

                                                        End If

                                                        If ExecuteSQL("DELETE FROM FMAIF.SALES_INVOICE_POSTINGS WHERE INVOICE_ID = " & dvSourceInvoices.Table.Rows(lngRow).Item(0), Cnn:=mCnn, Trans:=mdbTrans) <> TotalPostingLineCount Then
                                                            Err.Raise(-1)
                                                        End If

                                                        If ExecuteSQL("DELETE FROM FMAIF.SALES_INVOICE_LINES WHERE INVOICE_ID = " & dvSourceInvoices.Table.Rows(lngRow).Item(0), Cnn:=mCnn, Trans:=mdbTrans) <> TotalLineCount Then
                                                            Err.Raise(-1)
                                                        End If

                                                        If ExecuteSQL("DELETE FROM FMAIF.SALES_INVOICES WHERE INVOICE_ID = " & dvSourceInvoices.Table.Rows(lngRow).Item(0), Cnn:=mCnn, Trans:=mdbTrans) <> 1 Then
                                                            Err.Raise(-1)
                                                        End If

                                                    Catch ex As Exception
                                                        ' A failed save is traced, rolled back and skipped
                                                        ' without a status code from RejectInvoiceImport.
                                                        ' The staging rows stay, and the invoice counts as
                                                        ' rejected.
                                                        gTrace.TraceException(ex)
                                                        mdbTrans.Rollback()
                                                        mCnn.Close()
                                                        GoTo NextLine
                                                    End Try
                                                    ' The commit happens only when every insert and
                                                    ' delete succeeded. The connection is closed after
                                                    ' each invoice and reopened for the next.
                                                    mdbTrans.Commit()
                                                    mCnn.Close()

                                                    gTrace.Trace("Invoice Save & Commited, Ready for Generating Document" & StrDup(3, vbTab) & "Invoice #" & intInvoiceCount & vbTab & gTrace.TraceTimeString("Total Time:-", swOverAll.Elapsed) & vbTab & gTrace.TraceTimeString("This Invoice So Far:-", swOverAll.Elapsed - tsTimeInvoice) & vbTab & gTrace.TraceTimeString("Step Time:-", swOverAll.Elapsed - tsTimeStep))
                                                    tsTimeStep = swOverAll.Elapsed

                                                    ' Documents are produced after the commit, so the
                                                    ' import is already final when the document is
                                                    ' generated.
                                                    If Not InvoicingDoNotGenerateDocs Then
                                                        Dim objARInvoice As New clsActiveReports(clsActiveReports.arDocument.ardFMASalesInvoice, FMACompany)

                                                        ' The document is generated for the new invoice id,
                                                        ' not the staging id.
                                                        objARInvoice.DocumentId = lngInvoiceId

                                                        Dim strInvoiceIdTrace As String = "7<InvoiceId>" & lngInvoiceId
                                                        If blnIsPrintDelivery Then
                                                            ' Print delivery uses the PrintDialog settings
                                                            ' chosen earlier in the run.
                                                            objARInvoice.GenerateDocument(False, False, "", False, "", True, PrintDialog.PrinterSettings, FMACompany, "", "", False, "")

                                                            ' The printed and e-mailed counts rise only when a
                                                            ' document is requested, so with
                                                            ' InvoicingDoNotGenerateDocs set an invoice counts
                                                            ' as imported only.
                                                            lngPrintedCount += 1

                                                        Else
                                                            ' The reply-to address is looked up from the
                                                            ' invoice's external id. When
                                                            ' DevelopmentEmailInvoicing is set or IsRunningAtTJ
                                                            ' returns True, every e-mail goes to
                                                            ' DevelopmentEmailAddress instead of the customer.
                                                            Dim strReplyToEmailAddress As String = GetReplyToEmailAddressFromFMA(FMACompany, dvInvoice.Table.Rows(0).Item("EXTERNAL_INVOICE_ID").ToString)
                                                            Dim strActualEmailAddress As String
                                                            If DevelopmentEmailInvoicing Or IsRunningAtTJ() Then
                                                                strActualEmailAddress = DevelopmentEmailAddress
                                                            Else
                                                                strActualEmailAddress = strEmailAddress
                                                            End If
                                                            Dim strPaymentsEmailSubjectSuffix As String = ""
                                                            Dim strPdfDocumentName As String = ""
                                                            ' GetSubjectSuffixAndDocName fills the PDF name and
                                                            ' the subject suffix by reference before the
                                                            ' document is generated and e-mailed, with
                                                            ' AutoSendEmails passed through.
                                                            objARInvoice.GetSubjectSuffixAndDocName(strPdfDocumentName, strPaymentsEmailSubjectSuffix)
                                                            objARInvoice.GenerateDocument(False, True, strPaymentsEmailSubjectSuffix, False, "", False, Nothing, FMACompany, strPdfDocumentName, strActualEmailAddress, AutoSendEmails, strReplyToEmailAddress)

                                                            lngEmailedCount += 1

                                                        End If
                                                    End If

                                                    'We have successfully generated a Document 
                                                    lngImportedCount += 1
                                                End If
                                            End If 'Validate the line total.
                                        End If
                                    End If

                                End If
                            End If
                        End If
                    End If
                End With 'mdtHeader
            End If
' Every rejection and every failed save jumps here and skips the imported count, so the rejected
' figure follows from rows passed minus imports.
NextLine:
        Next lngRow

        If Not ProgressBar Is Nothing Then
            ' After the loop, lngRow equals the number of source invoices; this fills the bar to
            ' Maximum and feeds the final rejected count.
            ProgressBar.Value = lngRow
        End If

        dvCheckCustomerEmail.Dispose()

        RejectedCount = lngRow - lngImportedCount
        If Not StatusLabel Is Nothing Then
            ' The final refresh repeats the in-loop status text with totals for the whole run.
            StatusLabel.Text = "Invoices to Import - " & dvSourceInvoices.Count & "  |  Imported - " & lngImportedCount & "  |  Emailed - " & lngEmailedCount & "  |  Printed - " & lngPrintedCount & "  |  Rejected - " & RejectedCount
        End If
        If Not StatusLabelImported Is Nothing Then
            StatusLabelImported.Text = lngImportedCount
        End If
        If Not StatusLabelEmailed Is Nothing Then
            StatusLabelEmailed.Text = lngEmailedCount
        End If
        If Not StatusLabelPrinted Is Nothing Then
            StatusLabelPrinted.Text = lngPrintedCount
        End If
        If Not StatusLabelRejected Is Nothing Then
            StatusLabelRejected.Text = RejectedCount
        End If
    End Sub

    Private Function GetParameterisedField(ByVal SQL As String, ByVal ParamArray Values() As Object) As Object
        Dim cmd As OleDbCommand = New OleDbCommand(SQL)
        For intIndex As Integer = 0 To Values.Length - 1
            cmd.Parameters.AddWithValue("@p" & intIndex, Values(intIndex))
        Next
        Dim dvField As DataView = GetView(cmd, False)
        If dvField.Count = 0 Then
            Return DBNull.Value
        End If
        Return dvField.Table.Rows(0).Item(0)
    End Function

#End Region

End Module
