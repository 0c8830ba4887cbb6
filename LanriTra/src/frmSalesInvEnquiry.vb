Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Pdf
Imports GrapeCity.ActiveReports.SectionReportModel

''' <summary>
''' Serves three modes that share one grid and one preview: a normal enquiry, a single-invoice view
''' set up by ViewInvoice, and a template pick driven by LookUpForInvoiceTemplate. RefreshData
''' queries the invoices, binds them to fgData, lays out the columns and removes rows the user may
''' not read. Each change of row restarts a short timer, whose tick calls Report_Load to render the
''' invoice in arvInvoice.
''' </summary>
Public Class frmSalesInvEnquiry
    ' OleDbType codes for the ~name,type,size,column~ parameter tokens in RefreshData.
    Private Const c7 As Integer = OleDbType.Date
    Private Const c129 As Integer = OleDbType.Char
    Private Const c131 As Integer = OleDbType.Numeric
    Private Const c200 As Integer = OleDbType.VarChar
    ''' <summary>
    ''' Holds the result of the last full query, bound to fgData. It stays Nothing until the first
    ''' search, which is why fgData_Resize tests it. A sort-only refresh reuses it instead of
    ''' querying again.
    ''' </summary>
    Dim mdvInvoices As DataView = Nothing
    ''' <summary>
    ''' A nonzero value is set by ViewInvoice. It makes RefreshData fetch that one invoice only,
    ''' makes Load skip the search setup, and makes Shown give the grid a narrow splitter.
    ''' </summary>
    Dim mlSpecificInvoiceId As Integer = 0
    ''' <summary>
    ''' Backing field for EditInvHeader.
    ''' </summary>
    Private mblnEditInvHeader As Boolean
    ''' <summary>
    ''' Stays True while LookUpForInvoiceTemplate waits in its loop. SetTemplateInvoiceId or
    ''' FormClosing clears it, which ends the wait. It also lets NewSearch apply the template
    ''' prefill values.
    ''' </summary>
    Dim mblnGettingTemplate As Boolean = False
    ''' <summary>
    ''' Holds the voucher group passed to LookUpForInvoiceTemplate. When it is empty during a
    ''' template lookup, RefreshData limits the voucher groups by usage code instead of by the
    ''' combo.
    ''' </summary>
    Dim mstrTemplateVoucherGroup As String = ""
    ''' <summary>
    ''' Set while Report_Load is building a preview document and cleared once the document is shown,
    ''' so a second call can tell that a load is already under way.
    ''' </summary>
    Dim mblnDocumentOpening As Boolean = False
    ''' <summary>
    ''' The INVOICE_ID being rendered. After the report is built it is compared with the current
    ''' row's id to detect that the selection moved while building.
    ''' </summary>
    Dim miNextInvoice As Integer = 0
    ''' <summary>
    ''' Sort column index and direction, read only by the SortOnly branch of RefreshData.
    ''' </summary>
    Dim mlngSortCol As Integer
    Dim mlngSortOrder As SortOrders
    ''' <summary>
    ''' Column widths handed to FGColWidths. CustomiseGridColWidths sets it to Nothing before it
    ''' lays the grid out again at a smaller font.
    ''' </summary>
    Dim mdtColWidths As DataTable
    ''' <summary>
    ''' Stays -1 until a template row is picked, so LookUpForInvoiceTemplate returns -1 when the
    ''' form closes without a choice.
    ''' </summary>
    Dim mlngTemplateInvoiceId As Integer = -1
    ''' <summary>
    ''' Created in Load for the sales invoice document and this company. Report_Load asks it for
    ''' each preview document and gives it the default email address.
    ''' </summary>
    Dim ActiveReports As clsActiveReports
    ''' <summary>
    ''' Created on first use by Report_ResetTimer and used to debounce preview loads.
    ''' </summary>
    Private WithEvents TmrTimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' The header amendment form opened by Amend. Its SaveSuccessful and Closed events are handled
    ''' at the end of this class.
    ''' </summary>
    Private WithEvents mfAmend As frmSalesInvHeader
    ''' <summary>
    ''' Prefill values copied from the LookUpForInvoiceTemplate arguments and applied by NewSearch.
    ''' NewSearch reads mstrCopyVoucherGroup only while mblnGettingTemplate is True, and by then
    ''' LookUpForInvoiceTemplate has already assigned it.
    ''' </summary>
    Dim mstrCopyVoucherGroup As String
    Dim mstrCopyAccNo As String = ""
    Dim mstrCopyInvCurrency As String = ""
    Dim mstrCopyCustRef As String = ""

    Private mstrFMAMenuNumber As String = ""
    ''' <summary>
    ''' Shown in the status strip through SetStatusStripFMA, and written to the events log when the
    ''' form closes.
    ''' </summary>
    Public Property FMAMenuNumber As String
        Get
            Return mstrFMAMenuNumber
        End Get
        Set(ByVal value As String)
            mstrFMAMenuNumber = value
        End Set
    End Property


    ''' <summary>
    ''' Uses the first three characters of AccessibleDescription when it is set, so a description of
    ''' "ABC..." gives "ABC". Otherwise it looks up the company for the "BSINVH" function. A
    ''' description that is set must be at least three characters long for Substring to succeed.
    ''' </summary>
    Friend ReadOnly Property FMACompany As String
        Get
            If Me.AccessibleDescription Is Nothing Then
                Return FMAClient_Interface.GetFMACompanyForFMAFunction("BSINVH")
            Else
                Return Me.AccessibleDescription.Substring(0, 3)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Setting this also shows or hides the Amend button. LookUpForInvoiceTemplate hides the button
    ''' directly and leaves this flag unchanged.
    ''' </summary>
    Property EditInvHeader() As Boolean
        Get
            Return mblnEditInvHeader
        End Get
        Set(ByVal value As Boolean)
            mblnEditInvHeader = value
            btnAmend.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Order matters: captions and the ActiveReports helper must exist before any refresh, because
    ''' RefreshData starts the timer that leads to Report_Load, which uses the helper. In
    ''' single-invoice mode ViewInvoice fills the drop-downs and runs the query itself, so Load only
    ''' moves focus to the viewer.
    ''' </summary>
    Private Sub frmSalesInvEnquiry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SetBackColour(Me, FMABackColour())

        FormLanguageSetup()

        arvInvoice.Tag = FMACompany & "FMA Sales Invoice"

        ActiveReports = New clsActiveReports(clsActiveReports.arDocument.ardFMASalesInvoice, FMACompany)

        ActiveReports.ReplaceReportViewerPrintButton(arvInvoice)

        ActiveReports.PrintFormHeaderCaptionLeft = LGS("litEnquiry", "Enquiry")

        ActiveReports.DefaultToReprint = True

        arvInvoice.ReportViewer.Zoom = -1

        If mlSpecificInvoiceId = 0 Then
            PopulateDropDowns()

            NewSearch()

            RefreshData()

            chkDates.Focus()

        Else

            arvInvoice.Focus()

        End If

    End Sub

    ''' <summary>
    ''' The left caption defaults to the localised "Enquiry". A CaptionLeft other than the designer
    ''' placeholder "HeaderLeft" is kept instead, so a caller can preset it.
    ''' </summary>
    Private Sub FormLanguageSetup()
        Dim strHeaderCaption As String = LGS("litEnquiry", "Enquiry")
        If Not uctjFormHeader.CaptionLeft.Equals("HeaderLeft") Then
            strHeaderCaption = uctjFormHeader.CaptionLeft
        End If

        SetFormCaptionsTJ5(Me, uctjFormHeader, LGS("litFMASalesInvoicing_Name", "FMA Sales Invoicing"), strHeaderCaption, FMACompany)

        'buttons labels
        btnSearch.Text = LGS("cmdSearchNow", "Search Now")
        btnClearFilters.Text = LGS("cmdNewSearch", "New Search")
        btnExport.Text = LGS("cmdExport", "Export")
        btnCopyNew.Text = LGS("cmdCreateNewInvoice", "Create a New Invoice")
        btnAmend.Text = LGS("cmdAmend", "Amend")

        'common labels
        chkDates.Text = LGS("litVoucherDate", "Voucher Date", TextSuffixes.tsColon)

        lblFrom.Text = LGS("litFrom", "from")
        lblDateTo.Text = LGS("litTo", "to")

        lblVoucherNumber.Text = LGS("litVoucherNumber", "Voucher Number", TextSuffixes.tsColon)
        lblVoucherGroup.Text = LGS("litVoucherGroup", "Voucher Group", TextSuffixes.tsColon)

        lblCustomer.Text = LGS("litCustomer", "Customer", TextSuffixes.tsColon)
        lblCustomerReference.Text = LGS("litCustomerReference", "Customer Reference", TextSuffixes.tsColon)
        lblCurrency.Text = LGS("litCurrency", "Currency", TextSuffixes.tsColon)
        lblUser.Text = LGS("litUser", "User", TextSuffixes.tsColon)


        SetStatusStripFMA(stsInfo, FMAMenuNumber)

    End Sub

    ''' <summary>
    ''' The user combo lists the current user first (SORT_SEQ 1) and then every other user of the
    ''' company by name (SORT_SEQ 2), using the UNION of two selects. Quotes in the company and user
    ''' id are doubled before they are placed in the SQL text. The voucher-group combo offers only
    ''' groups that have at least one invoice for this company.
    ''' </summary>
    Private Sub PopulateDropDowns()

        tjcboCurrency.LoadCombo(FMACompany)

        Dim strSQL As String = "SELECT CODE, NAME " & _
                            "FROM (SELECT RTRIM(TT4_P1) as CODE, RTRIM(TT4_NAME) as NAME, 1 as SORT_SEQ " & _
                                    "FROM FMAVIEW.TT4_VIEW_ALL_CO " & _
                                    "WHERE TT4_CO = '" & FMACompany.Replace("'", "''") & "' " & _
                                    "AND RTRIM(TT4_P1) = '" & gApp.CurrentFMAUser.UserID.ToString.TrimEnd.Replace("'", "''") & "' " & _
                                    "UNION " & _
                                    "SELECT RTRIM(TT4_P1) as CODE, RTRIM(TT4_NAME) as NAME, 2 AS SORT_SEQ " & _
                                    "FROM FMAVIEW.TT4_VIEW_ALL_CO " & _
                                    "WHERE TT4_CO = '" & FMACompany.Replace("'", "''") & "' " & _
                                    "AND RTRIM(TT4_P1) <> '" & gApp.CurrentFMAUser.UserID.ToString.TrimEnd.Replace("'", "''") & "') DT " & _
                                    "ORDER BY SORT_SEQ ASC, NAME"
        tjcboUser.LoadCombo(FMACompany, , GetView(strSQL).ToTable)

        Dim strAdditionalWhereClause As String = " AND T71_VOUCHER_GROUP IN (SELECT DISTINCT VOUCHER_GROUP FROM FMA_INV.INVOICES WHERE COMPANY = '" & FMACompany.Replace("'", "''") & "')"
        tjcboVoucherGroup.LoadCombo(FMACompany, strAdditionalWhereClause)

        tjtxtCustomer.FMACompany = FMACompany
        tjtxtVoucherNumber.FMACompany = FMACompany

    End Sub

    ''' <summary>
    ''' Resets the filters to a six-month window ending on the server's date, for example 15 Aug
    ''' back to 15 Feb. The date range starts ticked unless a customer reference was prefilled. Dots
    ''' are removed from the prefilled account, so "1.234567" becomes "1234567".
    ''' </summary>
    Private Sub NewSearch()

        tjdatFrom.Value = DateValue(DateAdd("M", -6, ServerDateTime))
        tjdatTo.Value = DateValue(ServerDateTime)
        chkDates.Checked = mstrCopyCustRef.Trim.Length = 0

        tjcboUser.SelectedValue = Nothing
        tjtxtCustomer.Text = mstrCopyAccNo.Replace(".", "")

        ' The prefilled currency is applied only during a template lookup. Otherwise the currency
        ' filter is cleared.
        If mblnGettingTemplate AndAlso mstrCopyInvCurrency.Length > 0 Then
            tjcboCurrency.SelectedValue = mstrCopyInvCurrency
        Else
            tjcboCurrency.SelectedValue = Nothing
        End If

        tjtxtVoucherNumber.Text = ""
        tjtxtCustomerRef.Text = mstrCopyCustRef

        ' The template's voucher group is selected and locked only if the combo's own data holds
        ' that code. An unknown group leaves the combo as it was.
        If mblnGettingTemplate AndAlso mstrCopyVoucherGroup.Length > 0 Then
            Using dvCurrency As DataView = tjcboVoucherGroup.CopyDataTable.DefaultView
                dvCurrency.RowFilter = "CODE = '" & mstrCopyVoucherGroup & "'"
                If dvCurrency.Count > 0 Then
                    tjcboVoucherGroup.SelectedValue = mstrCopyVoucherGroup
                    tjcboVoucherGroup.ReadOnly = True
                End If
            End Using
        Else
            tjcboVoucherGroup.SelectedValue = Nothing
        End If

    End Sub

    ''' <summary>
    ''' A full refresh builds SQL with ~Name,type,length,column~ placeholders, which
    ''' GenerateParamsOleDbSQLCommand turns into named parameters. Any placeholder added to the SQL
    ''' therefore needs a value set further down, guarded by Contains. It returns True on success.
    ''' On error it shows a message and returns the default False.
    ''' </summary>
    Private Function RefreshData(Optional ByVal SortOnly As Boolean = False) As Boolean

        On Error GoTo ErrorHandler

        ' Redraw stays off while columns are moved, merged and removed, so the grid repaints once
        ' at the end.
        fgData.Redraw = False

        ' Queries again unless a view already exists and only a re-sort was asked for.
        If mdvInvoices Is Nothing Or (Not SortOnly) Then

            Me.Cursor = Cursors.WaitCursor

            tsslRecordCount.Text = LGS("litSearching", "Searching...")
            ' DoEvents lets the "Searching..." text paint before the query blocks the UI thread.
            Application.DoEvents()
            Threading.Thread.Sleep(50)

            ' Picks a different type constant for the customer-reference placeholder when the
            ' database is SQL Server.
            Dim strTo129 As String = c129
            If DBIsSQLServer() Then
                strTo129 = c200
            End If

            Dim strSQL As String = "SELECT HD.VOUCHER_DATE,"

            If DBIsSQLServer() Then

                ' Both dialects return the same shapes: the voucher number is zero-padded to six
                ' characters (123 gives "000123"), the account is shown as its first character, a
                ' dot and the next six (for example "1.234567"), and CR/LF in the address becomes
                ' "; " so it fits on one grid line.
                strSQL = strSQL & _
                        "  REPLICATE('0', (6 - LEN(CAST(HD.VOUCHER_NUMBER AS VARCHAR)))) + CAST(HD.VOUCHER_NUMBER AS VARCHAR) as VOUCHER_NUMBER, " & _
                        " HD.VOUCHER_GROUP,    " & _
                        " HD.UPDATED_BY,    " & _
                        " SUBSTRING(HD.ACCOUNT,1,1) + '.' + SUBSTRING(HD.ACCOUNT,2,6) AS ACCOUNT, " & _
                        "    HD.ACCOUNT_NAME," & _
                        " REPLACE(HD.ACCOUNT_ADDRESS,CHAR(13)+CHAR(10),'; ') AS ACCOUNT_ADDRESS,"
            Else
                strSQL = strSQL & _
                        "  LPAD(RTRIM(HD.VOUCHER_NUMBER),6,'0') as VOUCHER_NUMBER, " & _
                        " HD.VOUCHER_GROUP,    " & _
                        " HD.UPDATED_BY,    " & _
                        " SUBSTR(HD.ACCOUNT,1,1) || '.' ||  SUBSTR(HD.ACCOUNT,2,6) AS ACCOUNT, " & _
                        "    HD.ACCOUNT_NAME," & _
                        " REPLACE(HD.ACCOUNT_ADDRESS,CHR(13)||CHR(10),'; ') AS ACCOUNT_ADDRESS,"
            End If

            ' TOTAL is the sum of net plus VAT over the invoice's lines, taken from a correlated
            ' subquery. An invoice with no lines gets a null total.
            strSQL = strSQL & _
                        " HD.CUSTOMER_REFERENCE,(Select Sum(DET.AMOUNT_NET) + Sum(DET.AMOUNT_VAT) From FMA_INV.INVOICE_LINES DET Where DET.INVOICE_ID = HD.INVOICE_ID Group By DET.INVOICE_ID) as TOTAL," & _
                        " HD.DESPATCH_DATE, " & _
                        "    HD.CURRENCY_CODE,   " & _
                        " HD.INVOICE_LANGUAGE," & _
                        " HD.BOOK_DATE,    " & _
                        "  HD.ACCOUNT," & _
                        " HD.FAO," & _
                        " HD.OUR_REFERENCE,    " & _
                        " HD.OUR_CONTACT," & _
                        " HD.OUR_CONTACT_TEL, " & _
                        "    HD.INVOICE_STATUS," & _
                        " HD.INVOICE_ID," & _
                        " HD.COMPANY,     " & _
                        "    HD.ADDITIONAL_HEADING, " & _
                        "  HD.VAT_REG_NO," & _
                        " HD.VAT_CODE," & _
                        " HD.INVOICE_VAT_STYLE," & _
                        " HD.CURRENCY_CONV_RATE" & _
                    " From FMA_INV.INVOICES HD" & _
                    " Where HD.company = ~Company," & c129 & ",3,COMPANY~"

            ' Filters are chosen by precedence: a specific invoice id overrides everything, then a
            ' voucher number is used on its own, and only otherwise are the combined filters
            ' applied. tjtxtVoucherNumber_TextChanged locks the other filters to match this.
            If Me.mlSpecificInvoiceId > 0 Then

                strSQL = strSQL & _
                    " AND HD.INVOICE_ID=~InvoiceId," & c131 & ",10,INVOICE_ID~"

            ElseIf tjtxtVoucherNumber.Text.Length > 0 Then

                ' Compares against the same six-character padded form shown in the grid.
                If DBIsSQLServer() Then

                    strSQL = strSQL & _
                        " And REPLICATE('0', (6 - LEN(CAST(HD.VOUCHER_NUMBER AS VARCHAR)))) + CAST(HD.VOUCHER_NUMBER AS VARCHAR) = ~VoucherNumber," & c129 & ",6,VOUCHER_NUMBER~"

                Else

                    strSQL = strSQL & _
                        " And LPAD(RTRIM(HD.VOUCHER_NUMBER),6,'0') = ~VoucherNumber," & c129 & ",6,VOUCHER_NUMBER~"

                End If

            Else

                ' A template lookup with no voucher group limits the result to groups whose usage
                ' code starts with "ID" for this company.
                If mblnGettingTemplate And Len(mstrTemplateVoucherGroup) = 0 Then
                    strSQL = strSQL & _
                        " and HD.voucher_group IN (SELECT T71_VOUCHER_GROUP FROM FMAVIEW.T71_VIEW_ALL_CO WHERE T71_USAGE_CODE LIKE 'ID%' AND T71_CO = ~Company2," & c129 & ",3,COMPANY~)"
                Else
                    If tjcboVoucherGroup.SelectedValue IsNot Nothing Then
                        strSQL = strSQL & _
                        " And NLS_UPPER(HD.voucher_group) = ~VoucherGroup," & c129 & ",2,VOUCHER_GROUP~"
                    End If
                End If

                ' Combo values are upper-cased when they are bound, to match these NLS_UPPER
                ' comparisons.
                If tjcboUser.SelectedValue IsNot Nothing Then
                    strSQL = strSQL & _
                    " And NLS_UPPER(HD.UPDATED_BY) = ~UpdatedBy," & c129 & ",3,UPDATED_BY~"
                End If

                ' Matches the stored account, which has no dot; the parameter value has its dots
                ' removed.
                If tjtxtCustomer.Text.Trim.Length > 0 Then
                    strSQL = strSQL & _
                    " And HD.ACCOUNT = ~Account," & c129 & ",7,ACCOUNT~ "
                End If

                ' Prefix match: the text is passed through GetCharTrans, upper-cased and given a
                ' trailing "%", so "ab" becomes "AB%" and matches "ABC123".
                If tjtxtCustomerRef.Text.Length > 0 Then
                    strSQL = strSQL & _
                    " And NLS_UPPER(HD.CUSTOMER_REFERENCE) Like ~CustomerReference," & strTo129 & ",50,CUSTOMER_REFERENCE~ "
                End If

                ' Each date bound is optional and applies only while Date Range is ticked. A blank
                ' From, for example, leaves the lower end open.
                If chkDates.Checked Then
                    If Not tjdatFrom.ValueIsDBNull Then
                        strSQL = strSQL & _
                        " And HD.VOUCHER_DATE >= ~VoucherDateF," & c7 & ",0,VOUCHER_DATE~ "
                    End If
                    If Not tjdatTo.ValueIsDBNull Then
                        strSQL = strSQL & _
                        " And HD.VOUCHER_DATE <= ~VoucherDateT," & c7 & ",0,VOUCHER_DATE~ "
                    End If
                End If

                If tjcboCurrency.SelectedValue IsNot Nothing Then
                    strSQL = strSQL & _
                    " And NLS_UPPER(HD.CURRENCY_CODE) = ~CurrencyCode," & c129 & ",3,CURRENCY_CODE~ "
                End If

            End If

            If DBIsSQLServer() Then
                strSQL = SQLSpecificDB(strSQL)
            End If

            Dim oConn As New OleDb.OleDbConnection(ConnectionString)
            Dim oCmd As New OleDbCommand(strSQL, oConn)
            ' Creates the named parameters from the placeholders. Company always exists because
            ' the base WHERE always contains it.
            GenerateParamsOleDbSQLCommand(oCmd)

            oCmd.Parameters("Company").Value = FMACompany
            If oCmd.Parameters.Contains("InvoiceId") Then
                oCmd.Parameters("InvoiceId").Value = mlSpecificInvoiceId
            End If
            If oCmd.Parameters.Contains("VoucherNumber") Then
                oCmd.Parameters("VoucherNumber").Value = Me.tjtxtVoucherNumber.Text
            End If
            If oCmd.Parameters.Contains("Company2") Then
                oCmd.Parameters("Company2").Value = FMACompany
            End If
            If oCmd.Parameters.Contains("VoucherGroup") Then
                oCmd.Parameters("VoucherGroup").Value = tjcboVoucherGroup.SelectedValue.ToString.ToUpper
            End If
            If oCmd.Parameters.Contains("UpdatedBy") Then
                oCmd.Parameters("UpdatedBy").Value = tjcboUser.SelectedValue.ToString.ToUpper
            End If
            If oCmd.Parameters.Contains("Account") Then
                oCmd.Parameters("Account").Value = tjtxtCustomer.Text.Replace(".", "")
            End If
            If oCmd.Parameters.Contains("CustomerReference") Then
                oCmd.Parameters("CustomerReference").Value = GetCharTrans(tjtxtCustomerRef.Text, True).ToUpper & "%"
            End If
            If oCmd.Parameters.Contains("VoucherDateF") Then
                oCmd.Parameters("VoucherDateF").Value = tjdatFrom.Value
            End If
            If oCmd.Parameters.Contains("VoucherDateT") Then
                oCmd.Parameters("VoucherDateT").Value = tjdatTo.Value
            End If
            If oCmd.Parameters.Contains("CurrencyCode") Then
                oCmd.Parameters("CurrencyCode").Value = tjcboCurrency.SelectedValue.ToString.ToUpper
            End If

            ' Default order is newest date first, then group ascending, then number descending.
            ' Because VOUCHER_NUMBER is a zero-padded string, its string order matches numeric
            ' order.
            mdvInvoices = GetView(oCmd, True)

            mdvInvoices.Sort = "[VOUCHER_DATE] desc, VOUCHER_GROUP ASC, VOUCHER_NUMBER desc"
            If mdvInvoices.Count > 0 Then

                tsslRecordCount.Text = LGS("litSearchCompleteRecordsFound", "Search completed, %1 record(s) found.", TextSuffixes.tsNone, CStr(mdvInvoices.Count))

            Else

                tsslRecordCount.Text = LGS("litSearchCompleteNoRecordsFound", "No records found.")

            End If
            With fgData
                ' Binding rebuilds the grid columns, so CustomiseGrid has to run after every full
                ' query.
                .DataSource = mdvInvoices
            End With

            Call CustomiseGrid()

        ElseIf SortOnly Then

            ' Descending swaps "] Asc" for "] Desc" in the current sort, so "[VOUCHER_GROUP]
            ' Asc,[VOUCHER_NUMBER] Asc" becomes "[VOUCHER_GROUP] Desc,[VOUCHER_NUMBER] Desc".
            ' Sorting by the group column also orders by number within each group. Any other
            ' column sorts on its own.
            Dim strSort As String

            If mlngSortOrder = modFMASalesInvoicing.SortOrders.soDescending Then
                strSort = Replace(mdvInvoices.Sort, "] Asc", "] Desc")
            ElseIf mlngSortCol = fgData.Cols.Item("VOUCHER_GROUP").Index Then
                strSort = "[VOUCHER_GROUP] Asc,[VOUCHER_NUMBER] Asc"
            Else
                strSort = "[" & fgData.Cols(mlngSortCol).Name & "] Asc"
            End If
            mdvInvoices.Sort = strSort

        End If

        ' Scrolls the current row to the top, or back to the first row when no data row is
        ' current.
        If mdvInvoices.Count > 0 Then
            If fgData.Row > 0 Then
                fgData.TopRow = fgData.Row
            Else
                fgData.TopRow = 0
            End If
        End If

        ' Rows are removed from the grid, not from mdvInvoices, so the count shown in the status
        ' text comes from the query before these removals.
        Call RemoveRowsUnaccessibleToUser(fgData)

        ' Queues a preview of whichever row is now current.
        Report_ResetTimer()

        fgData.Redraw = True

        RefreshData = True

        Me.Cursor = Cursors.Arrow

        Exit Function

ErrorHandler:

        MsgBoxTJ("List Failed" & Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Text)

        fgData.Redraw = True

        Me.Cursor = Cursors.Arrow

    End Function

    ''' <summary>
    ''' Each named column is moved to position iCol in turn, so iCol always points at the column
    ''' just placed, and the final order runs from Date through User. Headers are custom merged
    ''' ranges in row 0. Every column after UPDATED_BY stays bound but hidden, which keeps
    ''' INVOICE_ID readable through GetData.
    ''' </summary>
    Private Sub CustomiseGrid()

        With fgData

            ' Only the fixed header row merges, and only through the ranges added to MergedRanges
            ' below.
            .Rows(0).AllowMerging = True
            .AllowMerging = AllowMergingEnum.FixedOnly
            .AllowMergingFixed = AllowMergingEnum.Custom

            Dim iCol As Integer = 0
            Dim cr As CellRange

            .Cols("VOUCHER_DATE").Move(iCol)
            .Cols(iCol).AllowMerging = True
            .Cols(iCol).Visible = True
            .Cols(iCol).TextAlign = TextAlignEnum.LeftCenter
            .Cols(iCol).Format = Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
            cr = .GetCellRange(0, iCol)
            cr.Data = LGS("litDate", "Date")
            cr.Style = GetCellStyle("HeadingDate", fgData)
            iCol += 1

            .Cols("VOUCHER_GROUP").Move(iCol)
            .Cols(iCol).AllowMerging = True
            .Cols(iCol).TextAlign = TextAlignEnum.LeftCenter
            iCol += 1

            .Cols("VOUCHER_NUMBER").Move(iCol)
            .Cols(iCol).AllowMerging = True
            .Cols(iCol).Format = "000000"
            .Cols(iCol).TextAlign = TextAlignEnum.LeftCenter
            ' One "Number" header spans both the voucher-group and voucher-number columns.
            cr = .GetCellRange(0, .Cols("VOUCHER_GROUP").Index, .Rows.Fixed - 1, iCol)
            cr.Data = LGS("litNumber", "Number")
            cr.Style = GetCellStyle("HeadingText", fgData)
            cr.StyleDisplay.WordWrap = True
            .MergedRanges.Add(cr)
            iCol += 1

            .Cols("CURRENCY_CODE").Move(iCol)
            .Cols(iCol).AllowMerging = True
            .Cols(iCol).TextAlign = TextAlignEnum.CenterCenter
            cr = .GetCellRange(0, iCol, .Rows.Fixed - 1, iCol)
            cr.Data = LGS("litCurrencyShort", "Curr.")
            cr.Style = GetCellStyle("HeadingCurrency", fgData)
            cr.StyleDisplay.WordWrap = True
            .MergedRanges.Add(cr)
            iCol += 1

            .Cols("TOTAL").Move(iCol)
            .Cols(iCol).AllowMerging = True
            .Cols(iCol).TextAlign = TextAlignEnum.RightCenter
            .Cols(iCol).Format = "###,###,##0.00;(###,###,##0.00)"
            cr = .GetCellRange(0, iCol, .Rows.Fixed - 1, iCol)
            cr.Data = LGS("litAmount", "Amount")
            cr.Style = GetCellStyle("HeadingNumeric", fgData)
            cr.StyleDisplay.WordWrap = True
            .MergedRanges.Add(cr)
            iCol += 1

            .Cols("ACCOUNT").Move(iCol)
            .Cols(iCol).AllowMerging = True
            .Cols(iCol).TextAlign = TextAlignEnum.LeftCenter
            iCol += 1

            .Cols("ACCOUNT_NAME").Move(iCol)
            .Cols(iCol).TextAlign = TextAlignEnum.LeftCenter
            .Cols(iCol).AllowMerging = True
            ' Starting at iCol - 1 makes the "Customer Account" header span ACCOUNT and
            ' ACCOUNT_NAME.
            cr = .GetCellRange(0, iCol - 1, .Rows.Fixed - 1, iCol)
            cr.Data = LGS("litCustomerAccount", "Customer Account")
            cr.Style = GetCellStyle("HeadingText", fgData)
            cr.StyleDisplay.WordWrap = True
            .MergedRanges.Add(cr)
            iCol += 1

            .Cols("ACCOUNT_ADDRESS").Move(iCol)
            .Cols(iCol).AllowMerging = True
            .Cols(iCol).TextAlign = TextAlignEnum.LeftCenter
            cr = .GetCellRange(0, iCol, .Rows.Fixed - 1, iCol)
            cr.Data = LGS("litAccountAddress", "Account Address")
            cr.Style = GetCellStyle("HeadingText", fgData)
            cr.StyleDisplay.WordWrap = True
            .MergedRanges.Add(cr)
            iCol += 1

            .Cols("CUSTOMER_REFERENCE").Move(iCol)
            .Cols(iCol).AllowMerging = True
            .Cols(iCol).TextAlign = TextAlignEnum.LeftCenter
            cr = .GetCellRange(0, iCol, .Rows.Fixed - 1, iCol)
            cr.Data = LGS("litCustomerReference", "Customer Reference")
            cr.Style = GetCellStyle("HeadingText", fgData)
            cr.StyleDisplay.WordWrap = True
            .MergedRanges.Add(cr)
            iCol += 1

            .Cols("DESPATCH_DATE").Move(iCol)
            .Cols(iCol).AllowMerging = True
            .Cols(iCol).TextAlign = TextAlignEnum.LeftCenter
            .Cols(iCol).Format = Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
            cr = .GetCellRange(0, iCol, .Rows.Fixed - 1, iCol)
            cr.Data = LGS("litDespatchDate", "Despatch Date")
            cr.Style = GetCellStyle("HeadingDate", fgData)
            cr.StyleDisplay.WordWrap = True
            .MergedRanges.Add(cr)
            iCol += 1

            .Cols("UPDATED_BY").Move(iCol)
            .Cols(iCol).AllowMerging = True
            .Cols(iCol).Visible = True
            .Cols(iCol).TextAlign = TextAlignEnum.LeftCenter
            cr = .GetCellRange(0, iCol, .Rows.Fixed - 1, iCol)
            cr.Data = LGS("litUser", "User")
            cr.Style = GetCellStyle("HeadingText", fgData)
            cr.StyleDisplay.WordWrap = True
            .MergedRanges.Add(cr)
            iCol += 1

            'hide the unused fields
            For iCol = iCol To .Cols.Count - 1
                ' Hides INVOICE_ID and the other header fields. RemoveRowsUnaccessibleToUser,
                ' Report_Load and the template and amend actions still read them by name.
                .Cols(iCol).Visible = False
            Next

            Call CustomiseGridColWidths()

        End With
    End Sub

    ''' <summary>
    ''' Each default width scales a base size by grid font over form font and is rounded to a
    ''' multiple of 4. Adding 0.5 before rounding away from zero pushes values up: with equal fonts
    ''' 56/4 + 0.5 = 14.5 rounds to 15, giving 60. At 9 against 10 it is 50.4/4 + 0.5 = 13.1, which
    ''' rounds to 13, giving 52.
    ''' </summary>
    Private Sub CustomiseGridColWidths()

        Dim lngLeftMarginDefault As Long
        Dim lngAccountNameDefault As Long
        Dim lngCustomerNameDefault As Long
        Dim lngGutterDefault As Long
        Dim lngDateDefault As Long
        Dim lngNumberDefault As Long
        With fgData

            Dim blnRedrawState As Boolean = .Redraw
            .Redraw = False

            'Appropriate the font size under certain circumstances
            If .ScrollableRectangle.Width > (.Cols("UPDATED_BY").Left + .Cols("UPDATED_BY").WidthDisplay) Then _
                fgData.Font = New Font(fgData.Font.FontFamily, Me.Font.Size)

            lngLeftMarginDefault = CLng(Math.Round(((56 * (fgData.Font.Size / Me.Font.Size)) / 4) + 0.5, 0, MidpointRounding.AwayFromZero) * 4)
            lngAccountNameDefault = CLng(Math.Round(((200 * (fgData.Font.Size / Me.Font.Size)) / 4) + 0.5, 0, MidpointRounding.AwayFromZero) * 4)
            lngCustomerNameDefault = CLng(Math.Round(((200 * (fgData.Font.Size / Me.Font.Size)) / 4) + 0.5, 0, MidpointRounding.AwayFromZero) * 4)
            lngGutterDefault = CLng(Math.Round(((44 * (fgData.Font.Size / Me.Font.Size)) / 4) + 0.5, 0, MidpointRounding.AwayFromZero) * 4)
            lngDateDefault = CLng(Math.Round(((68 * (fgData.Font.Size / Me.Font.Size)) / 4) + 0.5, 0, MidpointRounding.AwayFromZero) * 4)
            lngNumberDefault = CLng(Math.Round(((36 * (fgData.Font.Size / Me.Font.Size)) / 4) + 0.5, 0, MidpointRounding.AwayFromZero) * 4)

            ' Autosizes every column first, then autosizes the date, number, total, account, user,
            ' name and address columns again with their own scaled defaults.
            Call FGAutoSizeEx(fgData, 0, .Cols.Count - 1, False, 0, CInt(Math.Round(((40 * (fgData.Font.Size / Me.Font.Size)) / 4) + 0.5, 0, MidpointRounding.AwayFromZero) * 4))
            Call FGAutoSizeEx(fgData, .Cols("VOUCHER_DATE").Index, , , 0, 0, lngDateDefault)
            Call FGAutoSizeEx(fgData, .Cols("VOUCHER_GROUP").Index, , , 0, 0, lngNumberDefault)
            Call FGAutoSizeEx(fgData, .Cols("VOUCHER_NUMBER").Index, , , 0, lngLeftMarginDefault, lngDateDefault)
            Call FGAutoSizeEx(fgData, .Cols("TOTAL").Index)
            Call FGAutoSizeEx(fgData, .Cols("ACCOUNT").Index)
            Call FGAutoSizeEx(fgData, .Cols("DESPATCH_DATE").Index, , , , , lngDateDefault)
            Call FGAutoSizeEx(fgData, .Cols("UPDATED_BY").Index, , , , lngGutterDefault)
            Call FGAutoSizeEx(fgData, .Cols("ACCOUNT_NAME").Index, .Cols("ACCOUNT_ADDRESS").Index, , , lngAccountNameDefault)

            ' Applies the widths held in mdtColWidths on top of the autosized ones.
            Call FGColWidths(fgData, mdtColWidths)

            'Reduce the width on a couple of fields to ensure everything appears in the frame.
            Do While .ScrollableRectangle.Width <= (.Cols("UPDATED_BY").Left + .Cols("UPDATED_BY").Width)
                ' While the User column's right edge is not inside the visible area,
                ' ACCOUNT_ADDRESS is trimmed 4 pixels at a time down to its default, and then
                ' ACCOUNT_NAME down to its default. The loop stops once neither column can shrink
                ' further.
                If .Cols("ACCOUNT_ADDRESS").Width > lngCustomerNameDefault Then
                    .Cols("ACCOUNT_ADDRESS").Width -= 4
                    Call FGColWidths(fgData, mdtColWidths, True, .Cols("ACCOUNT_ADDRESS").Index)
                ElseIf .Cols("ACCOUNT_NAME").Width > lngAccountNameDefault Then
                    .Cols("ACCOUNT_NAME").Width -= 4
                    Call FGColWidths(fgData, mdtColWidths, True, .Cols("ACCOUNT_NAME").Index)
                Else
                    Exit Do
                End If
            Loop

            'Reduce the entire font size for very small screen resolutions.
            If (.ScrollableRectangle.Width < (.Cols("UPDATED_BY").Left + .Cols("UPDATED_BY").WidthDisplay) And fgData.Font.Size > 9.5) = True Then
                ' If the columns still overflow, the font drops to 9 and the widths are worked out
                ' again from scratch. The recursion ends because the second pass fails the Size >
                ' 9.5 test.
                fgData.Font = New Font(fgData.Font.FontFamily, 9)
                mdtColWidths = Nothing
                Call CustomiseGridColWidths()
            End If

            ' Restores the redraw state found on entry, so a call made from RefreshData with
            ' Redraw off does not repaint early.
            .Redraw = blnRedrawState
        End With
    End Sub

    ''' <summary>
    ''' The From &lt;= To check runs only when dates are in use and no voucher number is given, and
    ''' a blank date skips it. Only a customer that its text box has validated is recorded as most
    ''' recently used.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        If tjtxtVoucherNumber.Text.Length = 0 AndAlso chkDates.Checked Then
            If Not tjdatFrom.ValueIsDBNull = True And Not tjdatTo.ValueIsDBNull = True Then
                If tjdatFrom.Value > tjdatTo.Value Then
                    MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, LGS("litInvDateRange", "Date Range", TextSuffixes.tsNone)))
                    tjdatFrom.Focus()
                    Exit Sub
                End If
            End If
        End If

        Me.Cursor = Cursors.WaitCursor

        RefreshData()

        With tjtxtCustomer
            If .Text.Trim.Length > 0 And .FMAValidated Then
                MostRecentlyUsed_Set(MostRecentlyUsedTypes.mruAccountDebtor, .Text, .FMADescription)
            End If
        End With

        Me.Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' An empty grid shows a blank document. Otherwise it builds the document for the current row's
    ''' INVOICE_ID and shows it only if that row is still current. If the selection moved meanwhile,
    ''' it calls itself again for the new row.
    ''' </summary>
    Private Sub Report_Load()

        If fgData.Rows.Count = fgData.Rows.Fixed Then
            While mblnDocumentOpening
                Threading.Thread.Sleep(50)
            End While
            arvInvoice.LoadDocument(New BlankDoc)
            mblnDocumentOpening = False

            Exit Sub
        End If

        If fgData.Row >= fgData.Rows.Fixed Then
            ' When a load is already marked in progress, it records the new row's id and restarts
            ' the timer, so the latest selection is loaded again after this one.
            If mblnDocumentOpening Then
                miNextInvoice = fgData.GetData(fgData.Row, fgData.Cols("INVOICE_ID").Index)
                Call Report_ResetTimer()
            End If
            mblnDocumentOpening = True
            Try

            miNextInvoice = fgData.GetData(fgData.Row, fgData.Cols("INVOICE_ID").Index)
            Dim Report As GrapeCity.ActiveReports.SectionReport

            gTrace.Trace("Create Report Start (Enquiry)")
            Report = ActiveReports.GetReportDocument(miNextInvoice, , , )
            gTrace.Trace("Show Report Start (Enquiry)")

            ' A mismatch means the current row changed while GetReportDocument ran, so the built
            ' document is discarded.
            If miNextInvoice = fgData.GetData(fgData.Row, fgData.Cols("INVOICE_ID").Index) Then

                If DBIsSQLServer() Then
                    ' The key compared is company plus account without its dot, within the first
                    ' 10 characters of M_G01_DBKEY, for example "ABC" + "1234567". A missing
                    ' address comes back as a single space.
                    ActiveReports.DefaultEmailAdress = GetField("SELECT ISNULL((SELECT EMAIL FROM FMAVIEW.MASAS_MASTER_VIEW WHERE SUBSTRING(M_G01_DBKEY, 1, 10) = '" & FMACompany.Replace("'", "''") & "' + '" & fgData.GetData(fgData.Row, fgData.Cols("ACCOUNT").Index).ToString.Replace(".", "").Replace("'", "''") & "'),' ')")
                Else
                    ActiveReports.DefaultEmailAdress = GetField("SELECT NVL((SELECT EMAIL FROM FMAVIEW.MASAS_MASTER_VIEW WHERE SUBSTR(M_G01_DBKEY, 1, 10) = '" & FMACompany.Replace("'", "''") & "' || '" & fgData.GetData(fgData.Row, fgData.Cols("ACCOUNT").Index).ToString.Replace(".", "").Replace("'", "''") & "'),' ') FROM DUAL")
                End If

                arvInvoice.LoadDocument(Report)
                mblnDocumentOpening = False

            Else
                mblnDocumentOpening = False
                Call Report_Load()
            End If

            Catch
                mblnDocumentOpening = False
                Throw
            End Try

            gTrace.Trace("Show Report Finished (Enquiry)")

        End If
    End Sub

    ''' <summary>
    ''' The timer disables itself, so each reset leads to a single preview load.
    ''' </summary>
    Private Sub tmrTimer_Tick(sender As Object, e As System.EventArgs) Handles TmrTimer.Tick
        TmrTimer.Enabled = False
        Call Report_Load()

    End Sub

    ''' <summary>
    ''' Switching the timer off and on restarts its 50 ms countdown. Fast row changes keep pushing
    ''' the load back, so only the row that stays selected is rendered.
    ''' </summary>
    Private Sub Report_ResetTimer()
        If TmrTimer Is Nothing Then TmrTimer = New System.Windows.Forms.Timer()

        TmrTimer.Enabled = False
        TmrTimer.Interval = 50
        TmrTimer.Enabled = True
    End Sub

    Private Sub fgData_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles fgData.AfterRowColChange
        Report_ResetTimer()
    End Sub

    ''' <summary>
    ''' Double-click picks a template only in template mode, when Copy New is shown.
    ''' </summary>
    Private Sub fgData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgData.DoubleClick
        If btnCopyNew.Visible Then
            SetTemplateInvoiceId()
        End If
    End Sub

    Private Sub fgData_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles fgData.OwnerDrawCell
    End Sub

    ''' <summary>
    ''' Needs a data row below the fixed header. Storing the id and clearing mblnGettingTemplate
    ''' lets LookUpForInvoiceTemplate's loop end and return that id.
    ''' </summary>
    Private Sub SetTemplateInvoiceId()
        With fgData
            If .Row >= .Rows.Fixed And .Row < .Rows.Count Then

                mlngTemplateInvoiceId = CInt(.GetData(.Row, .Cols("INVOICE_ID").Index))

                mblnGettingTemplate = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' The prefill values must be assigned before Show, because Show runs Load, and Load's
    ''' NewSearch copies them into the filters. The owner is disabled and this form is shown
    ''' modeless. Messages are pumped until a template is picked or the form closes, then the chosen
    ''' id, or -1, is returned.
    ''' </summary>
    Public Function LookUpForInvoiceTemplate(ByVal OwnerForm As Form,
                            ByVal VoucherGroup As String,
                            Optional ByVal AccNo As String = "",
                            Optional ByVal InvCurrency As String = "",
                            Optional ByVal CustRef As String = "") As Long

        mblnGettingTemplate = True
        mstrCopyVoucherGroup = VoucherGroup
        mstrCopyAccNo = AccNo
        mstrCopyInvCurrency = InvCurrency
        mstrCopyCustRef = CustRef

        mstrTemplateVoucherGroup = VoucherGroup

        'Set the toolbar to Copy New
        btnCopyNew.Visible = True
        btnAmend.Visible = False
        ' Makes Enter pick the selected template instead of running a search.
        AcceptButton = btnCopyNew

        AddToEventsLog(gApp.SessionNumber, gApp.CurrentFMAUser.UserID, "APPS", EventsRecType.ertFunctionStartOrEnd, Me.Text & ControlChars.Tab & "LookUpForInvoiceTemplate:- VG=" & VoucherGroup & ControlChars.Tab & Me.Handle.ToString, "1")

        OwnerForm.Enabled = False
        Me.Show(OwnerForm)
        While mblnGettingTemplate
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        OwnerForm.Enabled = True

        Return mlngTemplateInvoiceId

    End Function

    ''' <summary>
    ''' The drop-downs and filters are set up first, then the invoice id is fixed, so RefreshData
    ''' fetches only that invoice. Every filter and action button is locked. Setting the voucher
    ''' number text after mlSpecificInvoiceId is set keeps TextChanged from unlocking anything. It
    ''' always returns True.
    ''' </summary>
    Public Function ViewInvoice(InvoiceId As Long, Optional ByRef VoucherGroup As String = "", Optional ByRef VoucherNumber As String = "") As Boolean

        PopulateDropDowns()

        NewSearch()

        mlSpecificInvoiceId = InvoiceId
        tjtxtVoucherNumber.Text = VoucherNumber

        chkDates.Checked = False
        chkDates.Enabled = False

        tjdatFrom.ReadOnly = True
        tjdatTo.ReadOnly = True
        tjtxtVoucherNumber.ReadOnly = True
        tjcboVoucherGroup.SelectedValue = VoucherGroup
        tjcboVoucherGroup.ReadOnly = True
        tjcboUser.ReadOnly = True
        tjtxtCustomer.ReadOnly = True
        tjcboCurrency.ReadOnly = True
        tjtxtCustomerRef.ReadOnly = True

        btnSearch.Enabled = False
        btnClearFilters.Enabled = False
        btnExport.Enabled = False
        btnAmend.Enabled = False

        btnCopyNew.Visible = False

        ' Shown later sets the splitter again to a fifth of the form width.
        spcInvoices.SplitterDistance = CInt(Me.Width / 5)

        RefreshData()

        Return True

    End Function

    ''' <summary>
    ''' Clearing the flag lets a pending LookUpForInvoiceTemplate stop waiting and return -1 when no
    ''' template was picked.
    ''' </summary>
    Private Sub frmSalesInvEnquiry_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        mblnGettingTemplate = False
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click

        Dim strTitleHeader As String
        Dim dtePrintDate As Date
        ' A three-by-one header array: row 0 holds the title, for example "Form - Right caption -
        ' [Left caption]", and row 2 holds the created date and time. Row 1 is left empty.
        Dim strHeaders(2, 0) As String

        strTitleHeader = Me.Text & " - " & uctjFormHeader.CaptionRight & " - [" & uctjFormHeader.CaptionLeft & "]"

        strHeaders(0, 0) = strTitleHeader
        dtePrintDate = ServerDateTime
        strHeaders(2, 0) = LGS("litCreatedOnAt", "Created on %1 at %2", TextSuffixes.tsNone, FormatDateTime(dtePrintDate, DateFormat.ShortDate), FormatDateTime(dtePrintDate, DateFormat.ShortTime))

        SendFlexGridToExcel(New C1.Win.C1FlexGrid.C1FlexGrid() {fgData},
                  strHeaders,
                  , , , ,
                  , , ,
                  ,
                  , , , , True)
    End Sub

    Private Sub btnClearFilters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearFilters.Click
        NewSearch()
    End Sub

    Private Sub btnCopyNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyNew.Click
        SetTemplateInvoiceId()
    End Sub

    Private Sub frmSalesInvEnquiry_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ' The list takes 65% of the width in a normal search, and 20% when one invoice is viewed,
        ' so the preview gets most of the space.
        If mlSpecificInvoiceId = 0 Then
            spcInvoices.SplitterDistance = CInt(Me.Width * 0.65)
        Else
            spcInvoices.SplitterDistance = CInt(Me.Width * 0.2)
        End If
    End Sub

    Private Sub frmSalesInvEnquiry_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        AddToEventsLog(gApp.SessionNumber, gApp.CurrentFMAUser.UserID, "APPS", EventsRecType.ertFunctionStartOrEnd, "BSINVH", EventsStartEnd.eseEnd, FMAMenuNumber)

    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Works from the last row up, so removing a row never shifts rows not yet checked. The
    ''' security views are fetched once, outside the loop. A row is removed when the user lacks "R"
    ''' access either to its voucher group (BOOK) or to its account (LEDG).
    ''' </summary>
    Private Sub RemoveRowsUnaccessibleToUser(ByRef fg As C1FlexGrid)
        With fg
            Dim dvBsinvhUserSecurity As DataView = GetUserSecurityClassifications(("BOOK"), FMACompany)
            Dim dvLedgUserSecurity As DataView = GetUserSecurityClassifications(("LEDG"), FMACompany)
            For i As Integer = .Rows.Count - 1 To .Rows.Fixed Step -1
                If Not (IsAccountRangeAllowed(("BOOK"), FMACompany, CNullStr(.Item(i, "VOUCHER_GROUP")), "R", dvBsinvhUserSecurity)) Then
                    .RemoveItem(i)
                ElseIf Not (IsAccountRangeAllowed(("LEDG"), FMACompany, CNullStr(.Item(i, "ACCOUNT")), "R", dvLedgUserSecurity)) Then
                    .RemoveItem(i)
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Widths are reworked only after a query has bound the named columns that
    ''' CustomiseGridColWidths expects.
    ''' </summary>
    Private Sub fgData_Resize(sender As Object, e As EventArgs) Handles fgData.Resize
        If mdvInvoices IsNot Nothing Then
            Call CustomiseGridColWidths()
        End If
    End Sub

    ''' <summary>
    ''' A voucher number overrides all other filters in RefreshData, so they are locked while one is
    ''' typed and unlocked when it is cleared. In single-invoice mode the handler does nothing,
    ''' which keeps ViewInvoice's locks in place.
    ''' </summary>
    Private Sub tjtxtVoucherNumber_TextChanged(sender As Object, e As System.EventArgs) Handles tjtxtVoucherNumber.TextChanged
        If mlSpecificInvoiceId <= 0 Then
            If tjtxtVoucherNumber.Text.Length > 0 Then
                chkDates.Enabled = False
                tjdatFrom.ReadOnly = True
                tjdatTo.ReadOnly = True
                tjcboVoucherGroup.ReadOnly = True
                tjcboUser.ReadOnly = True
                tjtxtCustomer.ReadOnly = True
                tjcboCurrency.ReadOnly = True
                tjtxtCustomerRef.ReadOnly = True
            Else
                chkDates.Enabled = True
                tjdatFrom.ReadOnly = False
                tjdatTo.ReadOnly = False
                tjcboVoucherGroup.ReadOnly = False
                tjcboUser.ReadOnly = False
                tjtxtCustomer.ReadOnly = False
                tjcboCurrency.ReadOnly = False
                tjtxtCustomerRef.ReadOnly = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' After a sort the current row may hold a different invoice, so the preview is loaded at once
    ''' instead of through the timer.
    ''' </summary>
    Private Sub fgData_AfterSort(sender As Object, e As SortColEventArgs) Handles fgData.AfterSort
        Report_Load()
    End Sub
    ''' <summary>
    ''' Needs a data row. The header form gets a caption such as "Invoice Header [group number]" and
    ''' this form's AccessibleDescription. This form stays disabled only if Initialised succeeds,
    ''' and is enabled again in mfAmend_Closed.
    ''' </summary>
    Private Sub btnAmend_Click(sender As System.Object, e As System.EventArgs) Handles btnAmend.Click
        Dim lngInvoiceId As Long

        Try

            If fgData.Rows.Count = fgData.Rows.Fixed Then
                Exit Sub
            End If
            If fgData.Row < fgData.Rows.Fixed Then
                Exit Sub
            End If

            lngInvoiceId = fgData.GetData(fgData.Row, fgData.Cols("INVOICE_ID").Index)

            mfAmend = New frmSalesInvHeader
            mfAmend.Text = LGS("litInvInvoiceHeader", "Invoice Header") & " [" & fgData.GetData(fgData.Row, fgData.Cols("VOUCHER_GROUP").Index) & " " & fgData.GetData(fgData.Row, fgData.Cols("VOUCHER_NUMBER").Index) & "]"
            mfAmend.Icon = Icon
            mfAmend.AccessibleDescription = Me.AccessibleDescription

            If mfAmend.Initialised(lngInvoiceId) Then
                Me.Enabled = False
                mfAmend.Show(Me)
            End If

        Catch ex As Exception
            MsgBoxTJ(Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the full search path again, including the date check, so the grid and preview show the
    ''' amended header.
    ''' </summary>
    Private Sub mfAmend_SaveSuccessful() Handles mfAmend.SaveSuccessful
        btnSearch_Click(Me, Nothing)

    End Sub

    ''' <summary>
    ''' Re-enables this form and releases the header form. Amend creates a new instance each time.
    ''' </summary>
    Private Sub mfAmend_Closed(sender As Object, e As System.EventArgs) Handles mfAmend.Closed
        Me.Enabled = True
        mfAmend.Dispose()
    End Sub

End Class
