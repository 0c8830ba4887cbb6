Imports System.Data.OleDb
Imports TJUI1

''' <summary>
''' Runs in one of two modes chosen by FormOpen: enquiry, which adds a status filter and makes View
''' Invoice the grid's default button, or termination, which keeps only open vouchers and makes
''' Terminate Voucher the default. Each search rebuilds mdvInvoices, binds it to fgData, regroups it
''' into one collapsible node per voucher, and then strips vouchers the user may not read. After
''' that, sorting, exporting, terminating and viewing all work on those grid rows.
''' </summary>
Public Class frmSalesInvRVMaintenance
    'working data
    Private mdvInvoices As DataView = Nothing 'the table of data for grid
    'flags
    Private mblnLoaded As Boolean
    ''' <summary>
    ''' True in enquiry mode and False in termination mode. It is set only by FormOpen, which must
    ''' run before PopulateDropDowns, RefreshData and CustomiseGrid read it.
    ''' </summary>
    Private mblnRVEnquiry As Boolean
    ''' <summary>
    ''' While True, fgData_OwnerDrawCell stops blanking the voucher-level columns of detail rows.
    ''' btnExportAll_Click sets it around the export and clears it afterwards.
    ''' </summary>
    Private mblnExporting As Boolean = False
    Private mdtColWidths As DataTable 'A) keep a colwidths table for grid to avoid moving columns back and forth to get autsizing on all columns
    ''' <summary>
    ''' Created on the first View Invoice and reused after that. It is declared WithEvents so its
    ''' Disposed event can reset this field, and the next view then builds a fresh form.
    ''' </summary>
    Private WithEvents mfInvoiceEnquiry As frmSalesInvEnquiry 'for viewing selected recurring voucher's invoice

    Private mstrFMAMenuNumber As String = "" ' 5 CHRs
    ''' <summary>
    ''' Passed to the status strip in FormLanguageSetup and handed on to the invoice enquiry form,
    ''' so both forms report the same menu function.
    ''' </summary>
    Public Property FMAMenuNumber() As String
        Get
            Return mstrFMAMenuNumber
        End Get
        Set(ByVal Value As String)
            mstrFMAMenuNumber = Value
        End Set
    End Property

    ''' <summary>
    ''' Always three characters. It is either the first three characters of AccessibleDescription or
    ''' the company that FMAClient_Interface returns for the "BSINVH" function when no description
    ''' is set. RefreshData relies on that length: the company plus "FMAINV" fills the
    ''' nine-character Company parameter.
    ''' </summary>
    Friend ReadOnly Property FMACompany() As String
        Get
            If Me.AccessibleDescription Is Nothing Then
                Return FMAClient_Interface.GetFMACompanyForFMAFunction("BSINVH")
            Else
                Return Me.AccessibleDescription.Substring(0, 3)
            End If
        End Get
    End Property

    Private Sub FormLanguageSetup()
        'Purpose: Populate form labels, set tooltips, menu item text, button text from language tables

        SetFormCaptionsTJ5(Me, uctjFormHeader, LGS("litFMASalesInvoicing_Name", "FMA Sales Invoicing"), uctjFormHeader.CaptionLeft, FMACompany)

        ' Every caption comes from LGS with an English default. A missing language entry therefore
        ' still leaves readable text on the buttons.
        btnSearch.Text = LGS("cmdSearchNow", "Search Now")
        btnClearFilters.Text = LGS("cmdSearchNew", "Ne&w Search")
        btnViewInvoice.Text = LGS("litInvBtnViewInvoice", "View Invoice")
        btnTerminate.Text = LGS("litInvBtnTerminateVoucher", "Terminate Voucher")
        btnExport.Text = LGS("litInvBtnExportSummary", "Export Summary")
        btnExportAll.Text = LGS("litInvBtnExportDetails", "Export Details")

        ' TextSuffixes.tsColon makes LGS add the colon, so the language tables hold the bare word.
        chkDates.Text = LGS("litVoucherDate", "Voucher Date", TextSuffixes.tsColon)
        lblFrom.Text = LGS("litFrom", "from")
        lblDateTo.Text = LGS("litTo", "to")
        lblVoucherNumber.Text = LGS("litVoucherNumber", "Voucher Number", TextSuffixes.tsColon)
        lblVoucherGroup.Text = LGS("litVoucherGroup", "Voucher Group", TextSuffixes.tsColon)
        lblCustomer.Text = LGS("litCustomer", "Customer", TextSuffixes.tsColon)
        lblCurrency.Text = LGS("litCurrency", "Currency", TextSuffixes.tsColon)
        lblUser.Text = LGS("litUser", "User", TextSuffixes.tsColon)
        lblStatus.Text = LGS("litStatus", "Status", TextSuffixes.tsColon)

        'Set the status strip's section texts
        SetStatusStripFMA(stsInfo, FMAMenuNumber, 0)
    End Sub

    ''' <summary>
    ''' Fills every filter control from the current company. FormOpen calls it before NewSearch
    ''' because NewSearch sets tjcboStatus.SelectedIndex = 0, and that needs the status list already
    ''' loaded.
    ''' </summary>
    Private Sub PopulateDropDowns()

        Dim vstrSQL As String

        Dim vstrFilter As String = ""

        'Currency Dropdown
        tjcboCurrency.LoadCombo(FMACompany, "", Nothing)

        'User Dropdown
        vstrSQL = "SELECT CODE, NAME" & _
                  " FROM (SELECT RTRIM(TT4_P1) as CODE, RTRIM(TT4_NAME) as NAME, 1 as SORT_SEQ" & _
                  " FROM FMAVIEW.TT4_VIEW_ALL_CO" & _
                  " WHERE TT4_CO = '" & Replace(FMACompany, "'", "''") & "'" & _
                  " AND RTRIM(TT4_P1) = '" & gApp.CurrentFMAUser.UserID.ToString.TrimEnd.Replace("'", "''") & "'" & _
                  " UNION" & _
                  " SELECT RTRIM(TT4_P1) as CODE, RTRIM(TT4_NAME) as NAME, 2 AS SORT_SEQ" & _
                  " FROM FMAVIEW.TT4_VIEW_ALL_CO" & _
                  " WHERE TT4_CO = '" & Replace(FMACompany, "'", "''") & "'" & _
                  " AND RTRIM(TT4_P1) <> '" & gApp.CurrentFMAUser.UserID.ToString.TrimEnd.Replace("'", "''") & "')" & _
                  " DT ORDER BY SORT_SEQ ASC, NAME"
        ' The UNION gives the signed-in user SORT_SEQ 1 and everyone else SORT_SEQ 2, so the
        ' current user always heads the list and the others follow by name. Quotes in the company
        ' and user ID are doubled because both are built into the SQL text.
        tjcboUser.LoadCombo(FMACompany, "", GetView(vstrSQL, False).ToTable)

        'Voucher Group Dropdown
        vstrFilter = " AND T71_VOUCHER_GROUP IN (Select Distinct INV.Voucher_Group" & _
                     " from EUROBS.REUSE INV" & _
                     " LEFT JOIN EUROBS.ESPPAR E ON INV.Voucher_Group = SUBSTR(E.PAR_DBKEY,9,2)" & _
                     " AND E.PAR_DBKEY Like '0" & Replace(modFMAPDF.GetSharedCompany("71", FMACompany), "'", "''") & "71%'" & _
                     " Where INV.REUSE_DBKEY LIKE '0'||'" & Replace(FMACompany, "'", "''") & "'||'" & "FMAINV%')"

        ' The filter limits the groups to those that appear on the company's reuse records whose
        ' key starts with '0', then the company, then 'FMAINV'. It is the same key layout that
        ' RefreshData matches on characters 2 to 10.
        tjcboVoucherGroup.LoadCombo(FMACompany, vstrFilter, Nothing)

        'Customer company
        tjtxtCustomer.FMACompany = FMACompany

        ' The status combo exists only in enquiry mode. In termination mode it stays empty and
        ' hidden, and RefreshData always applies the open-only condition.
        If mblnRVEnquiry Then
            'Statuses
            If DBIsSQLServer() Then
                ' SQL Server can select constants without a table, so this branch needs no FROM
                ' clause.
                vstrSQL = "SELECT 'Open' AS CODE, '" & LGS("litOpen", "Open").Replace("'", "''") & "' AS NAME, 1 as SORT_SEQ" & _
                          " UNION" & _
                          " SELECT 'All' AS CODE, '" & LGS("litAll", "All").Replace("'", "''") & "' AS NAME, 2 AS SORT_SEQ" & _
                          " ORDER BY SORT_SEQ ASC"
            Else
                ' Oracle needs FROM DUAL to select constants, so each constant row is read from
                ' DUAL and the pair is wrapped in a derived table so it can be ordered by
                ' SORT_SEQ.
                vstrSQL = "SELECT CODE, NAME" & _
                          " FROM (SELECT 'Open' AS CODE, '" & LGS("litOpen", "Open").Replace("'", "''") & "' AS NAME, 1 as SORT_SEQ" & _
                          " FROM DUAL" & _
                          " UNION" & _
                          " SELECT 'All' AS CODE, '" & LGS("litAll", "All").Replace("'", "''") & "' AS NAME, 2 AS SORT_SEQ" & _
                          " FROM DUAL)" & _
                          " DT ORDER BY SORT_SEQ ASC, NAME"
            End If

            ' The CODE values 'Open' and 'All' are not read anywhere else. RefreshData and
            ' CustomiseGrid test only SelectedIndex, with index 0 meaning open-only and anything
            ' above 0 meaning all.
            tjcboStatus.LoadCombo(FMACompany, "", GetView(vstrSQL, False).ToTable)
        End If

        tjtxtVoucherNumber.FMACompany = FMACompany
        ' Routing TextChanged into the Validated handler re-applies the locking of the other
        ' filters on every keystroke rather than only when focus leaves the box.
        AddHandler tjtxtVoucherNumber.txtText.TextChanged, AddressOf tjtxtVoucherNumber_Validated

    End Sub

    ''' <summary>
    ''' Builds one SQL statement with one row per voucher line: the header from REUSE, its lines
    ''' from REUSEL, and the linked invoice from INVOICES. It adds only the filters that are set,
    ''' binds the parameters and stores the result in mdvInvoices. It then sets the status text,
    ''' binds and lays out the grid, and removes rows the user may not see. It returns False after
    ''' showing a message if any step fails.
    ''' </summary>
    Private Function RefreshData() As Boolean
        'Purpose: Retrieve new data for grid based on current filter criteria. 

        Dim vstrSQL As String
        Dim vcmdCmd As OleDbCommand
        Dim vcnCon As OleDbConnection

        ' Any runtime error from here on jumps to RefreshDataErr, which reports Err.Description
        ' and returns False.
        On Error GoTo RefreshDataErr


        ' Repainting is suspended while the data source, column order, merges and grouping are
        ' rebuilt, and it is switched back on once all of that is done.
        fgData.Redraw = False
        Me.Cursor = Cursors.WaitCursor
        tsslRecordCount.Text = LGS("litSearching", "Searching...")
        ' DoEvents and the short sleep let the cursor and the "Searching..." text paint before the
        ' query blocks the UI thread.
        Application.DoEvents()
        Threading.Thread.Sleep(50)

        ' VOUCHER_GROUP is selected twice. The second copy, VOUCHER_GROUP_2, is placed beside the
        ' invoice number under the Invoice heading, while the first stays with the voucher number.
        vstrSQL = "SELECT HDR.REUSE_DBKEY, HDR.VOUCHER_GROUP, HDR.VOUCHER_GROUP VOUCHER_GROUP_2," _
                & " POSTED_VOU_NO, HDR.CURRENCY, "

        If DBIsSQLServer() Then
            ' Amounts are stored as whole hundredths and divided by 100: a CURR_AMT of 123456
            ' shows as 1,234.56. DAY_OF_PERIOD becomes text: 99 gives "Last Day of Period", 0
            ' gives "Every " plus FREQUENCY_DAYS plus " Days", and 15 gives "Day 15 of Period". A
            ' line's amount lands in a credit or a debit column depending on DEBIT_CREDIT_S, and
            ' the other column is NULL.
            vstrSQL = vstrSQL _
                    & "CONVERT(DATETIME,DATE_ABORTED) DATE_ABORTED, CONVERT(DATETIME,START_BOOK_DATE) START_BOOK_DATE," _
                    & " ISNULL(CONVERT(DATETIME,NEXT_BOOK_DATE),' ') NEXT_BOOK_DATE," _
                    & " CAST(OCCURRENCES_USED AS NUMERIC) OCCURRENCES_USED, CAST(OCCURRENCES AS NUMERIC) OCCURRENCES," _
                    & " CASE CAST(DAY_OF_PERIOD AS NUMERIC)" _
                    & " WHEN 99 THEN '" & LGS("litInvLastDayOfPeriod", "Last Day of Period").Replace("'", "''") & "'" _
                    & " WHEN 0 THEN '" & LGS("litInvEvery", "Every").Replace("'", "''") & " ' + CAST(CAST(FREQUENCY_DAYS AS NUMERIC) AS VARCHAR) + ' " & LGS("litInvDays", "Days").Replace("'", "''") & "'" _
                    & " ELSE '" & LGS("litInvDay", "Day").Replace("'", "''") & " ' + CAST(CAST(DAY_OF_PERIOD AS NUMERIC) AS VARCHAR) + ' " & LGS("litInvOfPeriod", "of Period").Replace("'", "''") & "' END FREQUENCY," _
                    & " ISNULL(CONVERT(DATETIME,POSTED_DATE),' ') POSTED_DATE," _
                    & " (CONVERT(NUMERIC(11,2),TOTAL_DEBITS)/100) as TOTAL_DEBITS," _
                    & " (CONVERT(NUMERIC(11,2),CUMUL_DEBITS)/100) as CUMUL_DEBITS," _
                    & " SUBSTRING(DET.ACCOUNT_8,1,1) + '.' + SUBSTRING(DET.ACCOUNT_8,2,6) ACCOUNT_8," _
                    & " DET.ANALYSIS_TYPE_S," _
                    & " CASE DEBIT_CREDIT_S WHEN 'C' THEN CONVERT(NUMERIC(11,2),CURR_AMT)/100 ELSE NULL END NORMAL_CREDIT," _
                    & " CASE DEBIT_CREDIT_S WHEN 'C' THEN CONVERT(NUMERIC(11,2),CURR_AMT_FINAL)/100 ELSE NULL END FINAL_CREDIT," _
                    & " CASE DEBIT_CREDIT_S WHEN 'D' THEN CONVERT(NUMERIC(11,2),CURR_AMT)/100 ELSE NULL END NORMAL_DEBIT," _
                    & " CASE DEBIT_CREDIT_S WHEN 'D' THEN CONVERT(NUMERIC(11,2),CURR_AMT_FINAL)/100 ELSE NULL END FINAL_DEBIT,"
            ' For analysis type 'B' one code holds both parts: characters 1 to 7 are the project
            ' and characters 8 to 12 are the cost centre. Types 'C', 'P' and 'A' fill a single
            ' column. Other types leave all three blank, and the display and security checks both
            ' rely on that.
            vstrSQL = vstrSQL _
                    & " CASE WHEN DET.ANALYSIS_TYPE_S = 'C' THEN LTRIM(ANALYSIS_CODE) WHEN DET.ANALYSIS_TYPE_S = 'B' THEN SUBSTRING(ANALYSIS_CODE,8,5) ELSE '' END COST_CENTRE," _
                    & " CASE WHEN DET.ANALYSIS_TYPE_S = 'P' THEN RTRIM(ANALYSIS_CODE) WHEN DET.ANALYSIS_TYPE_S = 'B' THEN SUBSTRING(ANALYSIS_CODE,1,7) ELSE '' END PROJECT," _
                    & " CASE WHEN DET.ANALYSIS_TYPE_S = 'A' THEN ANALYSIS_CODE ELSE '' END A_CODE," _
                    & " REUSE_SEQUENCE, SET_LINE_NO, INV.VOUCHER_NUMBER INV_VOU_NO," _
                    & " SUBSTRING(INV.ACCOUNT,1,1) + '.' + SUBSTRING(INV.ACCOUNT,2,6) INV_ACCOUNT,"
        Else
            ' The dates are stored as yyyyMMdd text and parsed with that mask. Missing next-book
            ' and posted dates become 1900-01-01, the value fgData_OwnerDrawCell draws as blank.
            ' On SQL Server, ISNULL with ' ' gives the same 1900-01-01 when the space is converted
            ' to a datetime.
            vstrSQL = vstrSQL _
                    & "TO_DATE(DATE_ABORTED,'YYYYMMDD') DATE_ABORTED, TO_DATE(START_BOOK_DATE,'YYYYMMDD') START_BOOK_DATE," _
                    & " TO_DATE(NVL(NEXT_BOOK_DATE,'19000101'),'YYYYMMDD') NEXT_BOOK_DATE," _
                    & " TO_NUMBER(OCCURRENCES_USED) OCCURRENCES_USED, TO_NUMBER(OCCURRENCES) OCCURRENCES," _
                    & " DECODE(" _
                    & " TO_NUMBER(DAY_OF_PERIOD), 99, '" & LGS("litInvLastDayOfPeriod", "Last Day of Period").Replace("'", "''") & "' ," _
                    & " 0, '" & LGS("litInvEvery", "Every").Replace("'", "''") & " ' || TO_NUMBER(FREQUENCY_DAYS) || ' " & LGS("litInvDays", "Days").Replace("'", "''") & "' ," _
                    & " '" & LGS("litInvDay", "Day").Replace("'", "''") & " ' || TO_NUMBER(DAY_OF_PERIOD) || ' " & LGS("litInvOfPeriod", "of Period").Replace("'", "''") & "' ) FREQUENCY," _
                    & " TO_DATE(NVL(POSTED_DATE,'19000101'),'YYYYMMDD') POSTED_DATE," _
                    & " (TOTAL_DEBITS/100) as TOTAL_DEBITS," _
                    & " (CUMUL_DEBITS/100) as CUMUL_DEBITS," _
                    & " SUBSTR(DET.ACCOUNT_8,1,1) || '.' || SUBSTR(DET.ACCOUNT_8,2,6) ACCOUNT_8," _
                    & " DET.ANALYSIS_TYPE_S," _
                    & " DECODE( DEBIT_CREDIT_S, 'C', CURR_AMT/100, NULL ) NORMAL_CREDIT," _
                    & " DECODE( DEBIT_CREDIT_S, 'C', CURR_AMT_FINAL/100, NULL ) FINAL_CREDIT," _
                    & " DECODE( DEBIT_CREDIT_S, 'D', CURR_AMT/100, NULL ) NORMAL_DEBIT," _
                    & " DECODE( DEBIT_CREDIT_S, 'D', CURR_AMT_FINAL/100, NULL ) FINAL_DEBIT,"
            ' These DECODEs give the same cost centre, project and A-code split as the SQL Server
            ' CASE expressions above, so the grid sees the same columns on either database.
            vstrSQL = vstrSQL _
                    & " DECODE( DET.ANALYSIS_TYPE_S, 'C', LTRIM(ANALYSIS_CODE), 'B', SUBSTR(ANALYSIS_CODE,8,5), '' ) COST_CENTRE," _
                    & " DECODE( DET.ANALYSIS_TYPE_S, 'P', RTRIM(ANALYSIS_CODE), 'B', SUBSTR(ANALYSIS_CODE,1,7), '' ) PROJECT," _
                    & " DECODE( DET.ANALYSIS_TYPE_S, 'A', ANALYSIS_CODE, '' ) A_CODE," _
                    & " REUSE_SEQUENCE, SET_LINE_NO, INV.VOUCHER_NUMBER INV_VOU_NO," _
                    & " SUBSTR(INV.ACCOUNT,1,1) || '.' || SUBSTR(INV.ACCOUNT,2,6) INV_ACCOUNT,"
        End If

        vstrSQL = vstrSQL _
                & " INV.ACCOUNT_NAME INV_ACCOUNT_NAME, INV.VOUCHER_DATE INV_VOU_DATE"

        If DBIsSQLServer() Then
            vstrSQL = vstrSQL _
                    & " FROM EUROBS.REUSE HDR LEFT JOIN EUROBS.REUSEL DET ON HDR.REUSE_DBKEY = DET.REUSE_DBKEY "
            ' Characters 11 to 20 of the reuse key hold the invoice ID. Characters 2 to 10 must
            ' equal the company followed by FMAINV. The LEFT JOINs keep a voucher that has no
            ' lines or no matching invoice.
            vstrSQL = vstrSQL _
                    & " LEFT JOIN FMA_INV.INVOICES INV ON INV.INVOICE_ID = CAST(SUBSTRING(HDR.REUSE_DBKEY,11,10) AS NUMERIC)" _
                    & " WHERE" _
                    & " SUBSTRING(HDR.REUSE_DBKEY,2,9) = ~Company," & 129 & ",9,COMPANY~ "
        Else
            vstrSQL = vstrSQL _
                    & " FROM EUROBS.REUSE HDR, EUROBS.REUSEL DET, FMA_INV.INVOICES INV"
            ' Oracle's (+) outer-join markers give the same left joins as the SQL Server FROM
            ' clause. The ~Name,…~ tokens become command parameters that are filled by name
            ' further down.
            vstrSQL = vstrSQL _
                    & " WHERE INV.INVOICE_ID (+) = TO_NUMBER(SUBSTR(HDR.REUSE_DBKEY,11,10))" _
                    & " AND HDR.REUSE_DBKEY = DET.REUSE_DBKEY (+) AND" _
                    & " SUBSTR(HDR.REUSE_DBKEY,2,9) = ~Company," & 129 & ",9,COMPANY~ "

        End If

        ' This runs in termination mode, or in enquiry mode when the first status is chosen. It
        ' keeps vouchers that are not terminated and still have periods left. For example, a
        ' voucher with 12 periods and 12 used is dropped, while one with 11 used, or none
        ' recorded, stays.
        If Not mblnRVEnquiry Or tjcboStatus.SelectedIndex = 0 Then
            vstrSQL = vstrSQL & " AND DATE_ABORTED IS NULL AND (OCCURRENCES_USED IS NULL OR OCCURRENCES_USED < OCCURRENCES) "
        End If

        ' A voucher number overrides every other filter. It matches either the posted voucher
        ' number or the invoice's voucher number, and the Else branch adds nothing more. This
        ' matches the locking done in tjtxtVoucherNumber_Validated.
        If tjtxtVoucherNumber.Text.Trim.Length > 0 Then
            vstrSQL = vstrSQL & " And (HDR.POSTED_VOU_NO =  ~VoucherNumber1," & 129 & ",6,VOUCHER_NUMBER~" & _
                                " OR INV.VOUCHER_NUMBER =  ~VoucherNumber2," & 129 & ",6,VOUCHER_NUMBER~)"
        Else
            If tjcboVoucherGroup.SelectedValue IsNot Nothing Then
                vstrSQL = vstrSQL & " and HDR.VOUCHER_GROUP =  ~VoucherGroup," & 129 & ",2,VOUCHER_GROUP~"
            End If

            ' Both sides are right-trimmed, so a user code shorter than three characters still
            ' matches a padded CREATED_BY_S value.
            If tjcboUser.SelectedValue IsNot Nothing Then vstrSQL = vstrSQL & " And RTRIM(HDR.CREATED_BY_S) = RTRIM(~UpdatedBy," & 129 & ",3,UPDATED_BY~)"
            ' The customer filter applies to the invoice account, not to the voucher lines. Its
            ' parameter is seven characters once the display dot is removed.
            If tjtxtCustomer.Text.Trim.Length > 0 Then vstrSQL = vstrSQL & " And INV.ACCOUNT = ~Account," & 129 & ",7,ACCOUNT~"
            ' Date limits apply only when the Voucher Date box is ticked, and each end is
            ' optional: a cleared From date leaves the range open at the bottom. Dates use vbDate
            ' in the token where the text filters use 129.
            If chkDates.Checked Then
                If tjdatFrom.ValueIsDbNull = False Then vstrSQL = vstrSQL & " And INV.VOUCHER_DATE >= ~VoucherDateF," & vbDate & ",0,VOUCHER_DATE~ "
                If tjdatTo.ValueIsDbNull = False Then vstrSQL = vstrSQL & " And INV.VOUCHER_DATE <= ~VoucherDateT," & vbDate & ",0,VOUCHER_DATE~ "
            End If
            If tjcboCurrency.SelectedValue IsNot Nothing Then vstrSQL = vstrSQL & " And NLS_UPPER(HDR.CURRENCY) = ~CurrencyCode," & 129 & ",3,CURRENCY_CODE~ "
        End If

        ' On SQL Server the statement goes through SQLSpecificDB before use. The Oracle text is
        ' sent as built.
        If DBIsSQLServer() Then vstrSQL = SQLSpecificDB(vstrSQL)

        vcnCon = New OleDbConnection(ConnectionString)

        vcmdCmd = New OleDbCommand(vstrSQL, vcnCon)

        GenerateParamsOleDbSQLCommand(vcmdCmd)

        ' Company is always present because its token is part of both WHERE clauses. Every other
        ' parameter is filled only if its filter was added, which is why each is tested with
        ' Contains.
        vcmdCmd.Parameters("Company").Value = FMACompany & "FMAINV"
        If vcmdCmd.Parameters.Contains("VoucherNumber1") Then vcmdCmd.Parameters("VoucherNumber1").Value = tjtxtVoucherNumber.Text
        If vcmdCmd.Parameters.Contains("VoucherNumber2") Then vcmdCmd.Parameters("VoucherNumber2").Value = tjtxtVoucherNumber.Text
        If vcmdCmd.Parameters.Contains("VoucherGroup") Then vcmdCmd.Parameters("VoucherGroup").Value = tjcboVoucherGroup.SelectedValue.ToString.ToUpper
        If vcmdCmd.Parameters.Contains("UpdatedBy") Then vcmdCmd.Parameters("UpdatedBy").Value = tjcboUser.SelectedValue.ToString.ToUpper
        ' Account numbers are shown as "1.234567", so the dot is stripped to give the seven stored
        ' characters "1234567".
        If vcmdCmd.Parameters.Contains("Account") Then vcmdCmd.Parameters("Account").Value = tjtxtCustomer.Text.Replace(".", "")
        If vcmdCmd.Parameters.Contains("VoucherDateF") Then vcmdCmd.Parameters("VoucherDateF").Value = tjdatFrom.Value
        If vcmdCmd.Parameters.Contains("VoucherDateT") Then vcmdCmd.Parameters("VoucherDateT").Value = tjdatTo.Value
        If vcmdCmd.Parameters.Contains("CurrencyCode") Then vcmdCmd.Parameters("CurrencyCode").Value = tjcboCurrency.SelectedValue.ToString.ToUpper

        ' The previous view is replaced on every search, so the column widths held in mdtColWidths
        ' are the only grid layout state that survives a refresh.
        mdvInvoices = GetView(vcmdCmd, True)

        If mdvInvoices.Count > 0 Then
            'the datasource for grid is dataview of invoices in the grid
            mdvInvoices.RowFilter = "REUSE_SEQUENCE = '0001'"
            ' The row filter keeps only lines whose REUSE_SEQUENCE is '0001', one per voucher. For
            ' example, three vouchers with 2, 3 and 1 lines give "Accounts: 3, Items: 6". The
            ' filter is cleared again before the total is read and before the view is bound.
            Dim vstrResults As String = mdvInvoices.Count
            mdvInvoices.RowFilter = ""
            tsslRecordCount.Text = LGS("litInvSearchCompleteRV", "Search completed.  Accounts: %1, Items: %2", , _
                                       vstrResults, mdvInvoices.Count) 'Search Complete.  Accounts: %1, Items: %2
        Else
            tsslRecordCount.Text = LGS("litSearchCompleteNoRecordsFound", "No records found.")
        End If

        ' Sorting by key descending and sequence ascending keeps each voucher's lines together and
        ' in order. SetUpSubTotals relies on that to build one node per voucher.
        mdvInvoices.Sort = "REUSE_DBKEY DESC, REUSE_SEQUENCE ASC"
        fgData.DataSource = mdvInvoices

        CustomiseGrid()

        ' Security trimming runs after grouping, so it can remove a voucher's node row together
        ' with its lines. It also runs after the status text is set, so the counts shown include
        ' rows removed here.
        RemoveRowsUnaccessibleToUser(fgData)

        fgData.Redraw = True
        Me.Cursor = Cursors.Arrow

        Return True

' On failure the message is shown and the cursor restored. The grid keeps whatever state it
' reached before the error.
RefreshDataErr:
        MsgBoxTJ("List Failed" & Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        fgData.Redraw = True
        Me.Cursor = Cursors.Arrow
        Return False

    End Function

    ''' <summary>
    ''' Fixes the column order by moving each bound column to a running index, vintColNo, and builds
    ''' a two-row header. Row 0 carries group captions merged across columns, and the last fixed row
    ''' carries each column's own caption. It then hides the unused columns, groups the rows into
    ''' voucher nodes, shows the A-code and project columns only when they hold data, collapses the
    ''' nodes and fits the widths.
    ''' </summary>
    Private Sub CustomiseGrid()

        With fgData
            ' mblnLoaded is read only here, so this block runs on every call: it rebinds the grid
            ' and turns off editing.
            If mblnLoaded = False Then
                fgData.DataSource = mdvInvoices
                .EditOptions = C1.Win.C1FlexGrid.EditFlags.None
            End If
            ' Merges from the previous search are cleared first. Otherwise the ranges below would
            ' be added again and pile up on each refresh.
            .MergedRanges.Clear()
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Custom
            .AllowMergingFixed = C1.Win.C1FlexGrid.AllowMergingEnum.Custom
            .Rows.Item(0).AllowMerging = True
            .Rows.Item(1).AllowMerging = True
            Dim vintColNo As Integer = 0
            .Cols("VOUCHER_GROUP").Move(vintColNo)
            .Cols.Item(vintColNo).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols.Item(vintColNo).AllowMerging = True
            ' Rows.Fixed - 1 is the lower header row, which holds the per-column captions. The
            ' caption over both voucher columns goes into row 0 through the merged range below.
            .Rows.Item(.Rows.Fixed - 1).Item(vintColNo) = LGS("litVoucherGroupAbrev", "VG")
            .SetCellStyle(.Rows.Fixed - 1, vintColNo, GetCellStyle("HeadingCurrency", fgData))
            vintColNo += 1
            .Cols("POSTED_VOU_NO").Move(vintColNo)
            .Cols.Item(vintColNo).AllowMerging = True
            .Cols.Item(vintColNo).Format = "000000"
            .Cols.Item(vintColNo).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Rows.Item(.Rows.Fixed - 1).Item(vintColNo) = LGS("litNumber", "Number")
            .SetCellStyle(.Rows.Fixed - 1, vintColNo, GetCellStyle("HeadingText", fgData))
            Dim vrngMergedRange As C1.Win.C1FlexGrid.CellRange
            vrngMergedRange = .GetCellRange(0, vintColNo - 1, 0, vintColNo)
            vrngMergedRange.Data = LGS("litVoucher", "Voucher")
            vrngMergedRange.Style = GetCellStyle("RVDebitCreditHeading", fgData)
            .MergedRanges.Add(vrngMergedRange)
            vintColNo += 1
            .Cols("DATE_ABORTED").Move(vintColNo)
            .Cols.Item(vintColNo).AllowMerging = True
            .Cols.Item(vintColNo).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols.Item(vintColNo).Format = System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
            ' The terminated date is shown only in enquiry mode with a status other than the
            ' first. That is the only case where terminated vouchers can be in the result.
            .Cols.Item(vintColNo).Visible = If(tjcboStatus.SelectedIndex > 0 And mblnRVEnquiry, True, False)
            ' Where one range covers rows 0 to Rows.Fixed - 1, the column has a single caption
            ' spanning both header rows instead of a group caption plus a sub-caption.
            vrngMergedRange = .GetCellRange(0, vintColNo, .Rows.Fixed - 1, vintColNo)
            vrngMergedRange.Data = LGS("litInvTerminated", "Terminated") & vbLf & LGS("litDate", "Date")
            vrngMergedRange.Style = GetCellStyle("HeadingDate", fgData)
            .MergedRanges.Add(vrngMergedRange)
            vintColNo += 1
            .Cols("CURRENCY").Move(vintColNo)
            .Cols.Item(vintColNo).AllowMerging = True
            .Cols.Item(vintColNo).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            vrngMergedRange = .GetCellRange(0, vintColNo, .Rows.Fixed - 1, vintColNo)
            vrngMergedRange.Data = LGS("litInvCurrencyShort", "Curr.")
            vrngMergedRange.Style = GetCellStyle("HeadingCurrency", fgData)
            .MergedRanges.Add(vrngMergedRange)
            vintColNo += 1
            .Cols("START_BOOK_DATE").Move(vintColNo)
            .Cols.Item(vintColNo).AllowMerging = True
            .Cols.Item(vintColNo).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols.Item(vintColNo).Format = System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
            .Rows.Item(.Rows.Fixed - 1).Item(vintColNo) = LGS("litInvFirst", "First")
            .SetCellStyle(.Rows.Fixed - 1, vintColNo, GetCellStyle("HeadingDate", fgData))
            ' Three date columns are placed together, first, latest and next, at vintColNo to
            ' vintColNo + 2. The running index then jumps by 3 past them.
            .Cols("POSTED_DATE").Move(vintColNo + 1)
            .Cols.Item(vintColNo + 1).AllowMerging = True
            .Cols.Item(vintColNo + 1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols.Item(vintColNo + 1).Format = System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
            .Rows.Item(.Rows.Fixed - 1).Item(vintColNo + 1) = LGS("litInvLatest", "Latest")
            .SetCellStyle(.Rows.Fixed - 1, vintColNo + 1, GetCellStyle("HeadingDate", fgData))
            .Cols("NEXT_BOOK_DATE").Move(vintColNo + 2)
            .Cols.Item(vintColNo + 2).AllowMerging = True
            .Cols.Item(vintColNo + 2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols.Item(vintColNo + 2).Format = System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
            .Rows.Item(.Rows.Fixed - 1).Item(vintColNo + 2) = LGS("litInvNext", "Next")
            .SetCellStyle(.Rows.Fixed - 1, vintColNo + 2, GetCellStyle("HeadingDate", fgData))
            ' The group caption is found by column name rather than by the running index, so it
            ' stays correct whichever positions the columns end up in.
            vrngMergedRange = .GetCellRange(0, .Cols("START_BOOK_DATE").Index, 0, .Cols("NEXT_BOOK_DATE").Index)
            vrngMergedRange.Data() = LGS("litBookDate", "Book Date")
            vrngMergedRange.Style = GetCellStyle("RVDebitCreditHeading", fgData)
            .MergedRanges.Add(vrngMergedRange)
            vintColNo += 3
            .Cols("FREQUENCY").Move(vintColNo)
            .Cols.Item(vintColNo).AllowMerging = True
            .Cols.Item(vintColNo).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            vrngMergedRange = .GetCellRange(0, vintColNo, .Rows.Fixed - 1, vintColNo)
            vrngMergedRange.Data = LGS("litInvFrequency", "Frequency")
            vrngMergedRange.Style = GetCellStyle("HeadingText", fgData)
            .MergedRanges.Add(vrngMergedRange)
            vintColNo += 1
            .Cols("OCCURRENCES").Move(vintColNo)
            .Cols.Item(vintColNo).AllowMerging = True
            .Cols.Item(vintColNo).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .Cols.Item(vintColNo).Format = "#0"
            .Rows.Item(.Rows.Fixed - 1).Item(vintColNo) = LGS("litInvPlan", "Plan")
            .SetCellStyle(.Rows.Fixed - 1, vintColNo, GetCellStyle("HeadingNumeric", fgData))
            .Cols("OCCURRENCES_USED").Move(vintColNo + 1)
            .Cols.Item(vintColNo + 1).AllowMerging = True
            .Cols.Item(vintColNo + 1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .Cols.Item(vintColNo + 1).Format = "#0"
            .Rows.Item(.Rows.Fixed - 1).Item(vintColNo + 1) = LGS("litInvToDate", "To Date")
            .SetCellStyle(.Rows.Fixed - 1, vintColNo + 1, GetCellStyle("HeadingNumeric", fgData))
            vrngMergedRange = .GetCellRange(0, .Cols("OCCURRENCES").Index, 0, .Cols("OCCURRENCES_USED").Index)
            vrngMergedRange.Data = LGS("litInvPeriods", "Periods")
            vrngMergedRange.Style = GetCellStyle("RVDebitCreditHeading", fgData)
            .MergedRanges.Add(vrngMergedRange)
            vintColNo += 2
            .Cols("TOTAL_DEBITS").Move(vintColNo)
            .Cols.Item(vintColNo).AllowMerging = True
            .Cols.Item(vintColNo).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            ' In the format, the part after the semicolon shows negatives in brackets: -1234.5
            ' shows as (1,234.50).
            .Cols.Item(vintColNo).Format = "###,###,##0.00;(###,###,##0.00)"
            .Rows.Item(.Rows.Fixed - 1).Item(vintColNo) = LGS("litInvPlan", "Plan")
            .SetCellStyle(.Rows.Fixed - 1, vintColNo, GetCellStyle("HeadingNumeric", fgData))
            .Cols("CUMUL_DEBITS").Move(vintColNo + 1)
            .Cols.Item(vintColNo + 1).AllowMerging = True
            .Cols.Item(vintColNo + 1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .Cols.Item(vintColNo + 1).Format = "###,###,##0.00;(###,###,##0.00)"
            .Rows.Item(.Rows.Fixed - 1).Item(vintColNo + 1) = LGS("litInvToDate", "To Date")
            .SetCellStyle(.Rows.Fixed - 1, vintColNo + 1, GetCellStyle("HeadingNumeric", fgData))
            vrngMergedRange = .GetCellRange(0, .Cols("TOTAL_DEBITS").Index, 0, .Cols("CUMUL_DEBITS").Index)
            vrngMergedRange.Data = LGS("litInvDebits", "Debits")
            vrngMergedRange.Style = GetCellStyle("RVDebitCreditHeading", fgData)
            .MergedRanges.Add(vrngMergedRange)
            vintColNo += 2
            .Cols("INV_VOU_DATE").Move(vintColNo)
            .Cols.Item(vintColNo).AllowMerging = True
            .Cols.Item(vintColNo).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols.Item(vintColNo).Format = System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
            .Rows.Item(.Rows.Fixed - 1).Item(vintColNo) = LGS("litDate", "Date")
            .SetCellStyle(.Rows.Fixed - 1, vintColNo, GetCellStyle("HeadingDate", fgData))
            .Cols("VOUCHER_GROUP_2").Move(vintColNo + 1)
            .Cols.Item(vintColNo + 1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols.Item(vintColNo + 1).AllowMerging = True
            .Cols("INV_VOU_NO").Move(vintColNo + 2)
            .Cols.Item(vintColNo + 2).AllowMerging = True
            .Cols.Item(vintColNo + 2).Format = "000000"
            .Cols.Item(vintColNo + 2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            ' The merge is in the lower header row only, so the group and invoice number share one
            ' "Number" caption under the "Invoice" heading added below.
            vrngMergedRange = .GetCellRange(.Rows.Fixed - 1, .Cols("VOUCHER_GROUP_2").Index, .Rows.Fixed - 1, .Cols("INV_VOU_NO").Index)
            vrngMergedRange.Data = LGS("litNumber", "Number")
            vrngMergedRange.Style = GetCellStyle("HeadingText", fgData)
            .MergedRanges.Add(vrngMergedRange)
            .Cols("INV_ACCOUNT").Move(vintColNo + 3)
            .Cols.Item(vintColNo + 3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols.Item(vintColNo + 3).AllowMerging = True
            .Cols("INV_ACCOUNT_NAME").Move(vintColNo + 4)
            .Cols.Item(vintColNo + 4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols.Item(vintColNo + 4).AllowMerging = True
            vrngMergedRange = .GetCellRange(.Rows.Fixed - 1, .Cols("INV_ACCOUNT").Index, .Rows.Fixed - 1, .Cols("INV_ACCOUNT_NAME").Index)
            vrngMergedRange.Data = LGS("litCustomerAccount", "Customer Account")
            vrngMergedRange.Style = GetCellStyle("HeadingText", fgData)
            .MergedRanges.Add(vrngMergedRange)
            ' The Invoice group runs from the invoice date to the account name. That is five
            ' columns, which is why vintColNo then advances by 5.
            vrngMergedRange = .GetCellRange(0, .Cols("INV_VOU_DATE").Index, 0, .Cols("INV_ACCOUNT_NAME").Index)
            vrngMergedRange.Data = LGS("litInvoice", "Invoice")
            vrngMergedRange.Style = GetCellStyle("RVDebitCreditHeading", fgData)
            .MergedRanges.Add(vrngMergedRange)
            vintColNo += 5
            .Cols("ACCOUNT_8").Move(vintColNo)
            .Cols.Item(vintColNo).AllowMerging = True
            .Cols.Item(vintColNo).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            ' Sorting is switched off on the line-level columns from here on. fgData_BeforeSort
            ' sorts whole vouchers by header values, which would not work for values that differ
            ' from line to line.
            .Cols.Item(vintColNo).AllowSorting = False
            vrngMergedRange = .GetCellRange(0, vintColNo, .Rows.Fixed - 1, vintColNo)
            vrngMergedRange.Data = LGS("litAccount", "Account")
            vrngMergedRange.Style = GetCellStyle("HeadingText", fgData)
            .MergedRanges.Add(vrngMergedRange)
            vintColNo += 1
            .Cols("COST_CENTRE").Move(vintColNo)
            .Cols.Item(vintColNo).AllowMerging = True
            .Cols.Item(vintColNo).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols.Item(vintColNo).AllowSorting = False
            .Rows.Item(.Rows.Fixed - 1).Item(vintColNo) = LGS("litInvCostCentreCodeShort", "CC")
            .SetCellStyle(.Rows.Fixed - 1, vintColNo, GetCellStyle("HeadingText", fgData))
            vintColNo += 1
            .Cols("PROJECT").Move(vintColNo)
            .Cols.Item(vintColNo).AllowMerging = True
            .Cols.Item(vintColNo).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols.Item(vintColNo).AllowSorting = False
            .Rows.Item(.Rows.Fixed - 1).Item(vintColNo) = LGS("litProject", "Project")
            .SetCellStyle(.Rows.Fixed - 1, vintColNo, GetCellStyle("HeadingText", fgData))
            vintColNo += 1
            .Cols("A_CODE").Move(vintColNo)
            .Cols.Item(vintColNo).AllowMerging = True
            .Cols.Item(vintColNo).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols.Item(vintColNo).AllowSorting = False
            .Rows.Item(.Rows.Fixed - 1).Item(vintColNo) = LGS("litACode", "A-Code")
            .SetCellStyle(.Rows.Fixed - 1, vintColNo, GetCellStyle("HeadingText", fgData))
            vintColNo += 1
            .Cols("NORMAL_DEBIT").Move(vintColNo)
            .Cols.Item(vintColNo).AllowMerging = True
            .Cols.Item(vintColNo).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .Cols.Item(vintColNo).Format = "###,###,##0.00;(###,###,##0.00)"
            .Cols.Item(vintColNo).AllowSorting = False
            .Rows.Item(.Rows.Fixed - 1).Item(vintColNo) = LGS("litInvNormal", "Normal")
            .SetCellStyle(.Rows.Fixed - 1, vintColNo, GetCellStyle("HeadingNumeric", fgData))
            .Cols("FINAL_DEBIT").Move(vintColNo + 1)
            .Cols.Item(vintColNo + 1).AllowMerging = True
            .Cols.Item(vintColNo + 1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .Cols.Item(vintColNo + 1).Format = "###,###,##0.00;(###,###,##0.00)"
            .Rows.Item(.Rows.Fixed - 1).Item(vintColNo + 1) = LGS("litInvFinal", "Final")
            .SetCellStyle(.Rows.Fixed - 1, vintColNo + 1, GetCellStyle("HeadingNumeric", fgData))
            vrngMergedRange = .GetCellRange(0, .Cols("NORMAL_DEBIT").Index, 0, .Cols("FINAL_DEBIT").Index)
            vrngMergedRange.Data = LGS("litDebit", "Debit")
            vrngMergedRange.Style = GetCellStyle("RVDebitCreditHeading", fgData)
            .MergedRanges.Add(vrngMergedRange)
            vintColNo += 2
            .Cols("NORMAL_CREDIT").Move(vintColNo)
            .Cols.Item(vintColNo).AllowMerging = True
            .Cols.Item(vintColNo).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .Cols.Item(vintColNo).Format = "###,###,##0.00;(###,###,##0.00)"
            .Cols.Item(vintColNo).AllowSorting = False
            .Rows.Item(.Rows.Fixed - 1).Item(vintColNo) = LGS("litInvNormal", "Normal")
            .SetCellStyle(.Rows.Fixed - 1, vintColNo, GetCellStyle("HeadingNumeric", fgData))
            .Cols("FINAL_CREDIT").Move(vintColNo + 1)
            .Cols.Item(vintColNo + 1).AllowMerging = True
            .Cols.Item(vintColNo + 1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .Cols.Item(vintColNo + 1).Format = "###,###,##0.00;(###,###,##0.00)"
            .Cols.Item(vintColNo + 1).AllowSorting = False
            .Rows.Item(.Rows.Fixed - 1).Item(vintColNo + 1) = LGS("litInvFinal", "Final")
            .SetCellStyle(.Rows.Fixed - 1, vintColNo + 1, GetCellStyle("HeadingNumeric", fgData))
            vrngMergedRange = .GetCellRange(0, .Cols("NORMAL_CREDIT").Index, 0, .Cols("FINAL_CREDIT").Index)
            vrngMergedRange.Data = LGS("litCredit", "Credit")
            vrngMergedRange.Style = GetCellStyle("RVDebitCreditHeading", fgData)
            .MergedRanges.Add(vrngMergedRange)

            Dim vintCounter As Integer

            ' After the last block vintColNo is 23, so columns 0 to 24 are the displayed layout,
            ' ending with FINAL_CREDIT. Everything after that is hidden, including REUSE_DBKEY,
            ' REUSE_SEQUENCE, SET_LINE_NO and ANALYSIS_TYPE_S, which the code still reads.
            For vintCounter = vintColNo + 2 To .Cols.Count - 1
                .Cols(vintCounter).Visible = False
            Next vintCounter

            ' These column sort flags are what fgData_BeforeSort relies on when it adds the key
            ' and sequence as tie-breakers after the column the user clicked.
            .Cols("REUSE_DBKEY").Sort = C1.Win.C1FlexGrid.SortFlags.Descending
            .Cols("REUSE_SEQUENCE").Sort = C1.Win.C1FlexGrid.SortFlags.Ascending

            ' Grouping is rebuilt after the columns are moved, because it groups by position:
            ' columns 0 to INV_ACCOUNT_NAME.
            SetUpSubTotals()

            Dim blnAccountCodeExists As Boolean = False
            Dim blnProjectExists As Boolean = False
            Dim lngNodeCount As Long = 0

            ' A single pass styles the line-level cells of each voucher's first line and records
            ' whether any line has an A-code or a project. Node rows hold no data, so they neither
            ' match SET_LINE_NO = 1 nor set either flag.
            For vintRowCount = .Rows.Fixed To .Rows.Count - 1
                If .Rows.Item(vintRowCount).Item("SET_LINE_NO") = 1 Then
                    vrngMergedRange = .GetCellRange(vintRowCount, .Cols("ACCOUNT_8").Index, vintRowCount, .Cols.Count - 1)
                    vrngMergedRange.Style = GetCellStyle("NodeHeading", fgData)
                End If
                If .Rows.Item(vintRowCount).Item("A_CODE") IsNot Nothing Then
                    If .Rows.Item(vintRowCount).Item("A_CODE").ToString.Trim.Length > 0 Then
                        blnAccountCodeExists = True
                    End If
                End If

                If .Rows.Item(vintRowCount).Item("PROJECT") IsNot Nothing Then
                    If .Rows.Item(vintRowCount).Item("PROJECT").ToString.Trim.Length > 0 Then
                        blnProjectExists = True
                    End If
                End If
            Next

            ' If no row has an A-code or a project, those columns are hidden. The cost centre
            ' column then takes a full-height "CC" caption instead of sitting under an "Analysis
            ' Code" group.
            .Cols("A_CODE").Visible = blnAccountCodeExists
            .Cols("PROJECT").Visible = blnProjectExists

            If blnAccountCodeExists Or blnProjectExists Then
                vrngMergedRange = .GetCellRange(0, .Cols("COST_CENTRE").Index, 0, .Cols("A_CODE").Index)
                vrngMergedRange.Data = LGS("litInvAnalysisCode", "Analysis Code")
                .MergedRanges.Add(vrngMergedRange)
                vrngMergedRange.Style = GetCellStyle("RVDebitCreditHeading", fgData)
            Else
                vrngMergedRange = .GetCellRange(0, .Cols("COST_CENTRE").Index, .Rows.Fixed - 1, .Cols("COST_CENTRE").Index)
                vrngMergedRange.Data = LGS("litInvCostCentreCodeShort", "CC")
                vrngMergedRange.Style = GetCellStyle("HeadingText", fgData)
                .MergedRanges.Add(vrngMergedRange)
            End If


            lngNodeCount = 0
            For vintRowCount = .Rows.Fixed To .Rows.Count - 1
                If .Rows(vintRowCount).IsNode Then
                    .Rows(vintRowCount).Node.Expanded = False
                    lngNodeCount += 1
                End If
            Next
            ' All nodes start collapsed. When the search yields exactly one voucher, its node is
            ' expanded so its lines show at once.
            If lngNodeCount = 1 And .Rows.Count > .Rows.Fixed Then .Rows(.Rows.Fixed).Node.Expanded = True

            CustomiseGridColWidths()


        End With

    End Sub

    ''' <summary>
    ''' Fits the columns inside the grid's visible width so that FINAL_CREDIT, the last shown
    ''' column, ends on screen. Resize also calls it. When there is room it returns to the form's
    ''' font. Otherwise it shrinks the account-name and frequency columns, and as a last step
    ''' retries with a 9-point font and a fresh width table.
    ''' </summary>
    Private Sub CustomiseGridColWidths()

        Dim lngTempWidth As Long

        With fgData

            'check if we should reduce the size of font
            If .ScrollableRectangle.Width > .Cols("FINAL_CREDIT").Left + .Cols("FINAL_CREDIT").WidthDisplay Then
                ' If everything fits, the grid goes back to the form's font size. This undoes an
                ' earlier drop to 9 points after the window has been widened.
                .Font = New System.Drawing.Font(.Font.FontFamily, Me.Font.Size)
            End If

            ' The minimum autosize width is 40 pixels scaled by the font ratio, rounded up to a
            ' multiple of 4. With equal fonts, 40 / 4 + 0.5 = 10.5 rounds to 11, giving 44. With a
            ' 9-point grid on a 9.75-point form, 36.9 / 4 + 0.5 = 9.73 rounds to 10, giving 40.
            FGAutoSizeEx(fgData, 0, .Cols.Count - 1, False, 0, CInt(Math.Round(40 * (.Font.Size / Me.Font.Size) / 4 + 0.5, 0, MidpointRounding.AwayFromZero) * 4), 0)
            ' The widths are passed through mdtColWidths after autosizing. Each shrink step below
            ' records its new width there too.
            FGColWidths(fgData, mdtColWidths, False, 0)

            ' This is the floor the two wide text columns can shrink to. With equal fonts, 160 / 4
            ' + 0.5 = 40.5 rounds to 41, giving 164 pixels. With a 9-point grid on a 9.75-point
            ' form, the result is 148.
            lngTempWidth = CLng(Math.Round(160 * (.Font.Size / Me.Font.Size) / 4 + 0.5, 0, MidpointRounding.AwayFromZero) * 4)

            ' Each pass takes 4 pixels off the account name until it reaches the floor, and only
            ' then off the frequency. The loop stops when FINAL_CREDIT fits or both columns are at
            ' the floor.
            Do While .ScrollableRectangle.Width <= .Cols("FINAL_CREDIT").Left + .Cols("FINAL_CREDIT").WidthDisplay
                If .Cols("INV_ACCOUNT_NAME").Width > lngTempWidth Then
                    .Cols("INV_ACCOUNT_NAME").Width -= 4
                    FGColWidths(fgData, mdtColWidths, True, .Cols("INV_ACCOUNT_NAME").Index)
                ElseIf .Cols("FREQUENCY").Width > lngTempWidth Then
                    .Cols("FREQUENCY").Width -= 4
                    FGColWidths(fgData, mdtColWidths, True, .Cols("FREQUENCY").Index)
                Else
                    Exit Do
                End If
            Loop

            ' The font drop is tried only while the grid font is above 9.5. mdtColWidths is
            ' cleared so the recursive pass sizes from scratch rather than reusing widths measured
            ' at the larger font.
            If .ScrollableRectangle.Width < .Cols("FINAL_CREDIT").Left + .Cols("FINAL_CREDIT").WidthDisplay And fgData.Font.Size > 9.5 Then
                fgData.Font = New System.Drawing.Font(.Font.FontFamily, 9)
                mdtColWidths = Nothing
                CustomiseGridColWidths()
            End If

        End With

    End Sub

    ''' <summary>
    ''' Parameters "C", compared without regard to case, opens termination mode, and any other value
    ''' opens enquiry mode. The order below matters: captions, then drop-down lists, then the
    ''' default filters, then the first search. The search reads all of them.
    ''' </summary>
    Public Function FormOpen(ByVal Parameters As String) As Boolean
        'Purpose: Set up variables, run form set up routine, get data, process filters,  and show form.

        SetBackColour(Me, FMABackColour())

        If StrComp(Parameters, "C", CompareMethod.Text) = 0 Then
            uctjFormHeader.CaptionLeft = LGS("litInvRevRecVouTerm", "Revenue Recognition Vouchers Termination")
            mblnRVEnquiry = False
        Else
            uctjFormHeader.CaptionLeft = LGS("litInvRevRecVouEnq", "Revenue Recognition Vouchers Enquiry")
            mblnRVEnquiry = True
        End If

        ' Only enquiry mode shows the status filter, and only termination mode shows the terminate
        ' button.
        lblStatus.Visible = mblnRVEnquiry
        tjcboStatus.Visible = mblnRVEnquiry
        btnTerminate.Visible = Not mblnRVEnquiry

        FormLanguageSetup()

        PopulateDropDowns()

        'Carry out initial search
        NewSearch()
        ' The first search runs with NewSearch's defaults, which leave the date box unticked, so
        ' every open voucher of the company is listed.
        RefreshData()

        Return True

    End Function

    ''' <summary>
    ''' Resets every filter to its default. The Clear Filters button runs only this and does not
    ''' search again.
    ''' </summary>
    Private Sub NewSearch()

        chkDates.Checked = False
        ' The date range defaults to the six months up to the server's current date. It is used
        ' only once the Voucher Date box is ticked.
        tjdatFrom.Value = DateValue(DateAdd("M", -6, ServerDateTime))
        tjdatTo.Value = DateValue(ServerDateTime)
        tjtxtCustomer.Text = ""
        tjcboCurrency.SelectedValue = Nothing
        tjcboUser.SelectedValue = Nothing
        tjtxtVoucherNumber.Text = ""
        tjcboVoucherGroup.SelectedValue = Nothing
        ' Index 0 is the first entry that PopulateDropDowns loaded, the status that limits results
        ' to open vouchers.
        If mblnRVEnquiry Then tjcboStatus.SelectedIndex = 0

    End Sub

    Private Sub fgData_OwnerDrawCell(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles fgData.OwnerDrawCell
        'Purpose: Draw a separator above each voucher's first line, blank empty dates and show voucher details on node rows only.

        Dim vfgGrid As C1.Win.C1FlexGrid.C1FlexGrid = sender
        Dim vintMergedRow As Integer

        With vfgGrid

            ' Only data rows are handled. Header rows are left to the grid's normal drawing.
            If e.Row >= .Rows.Fixed Then
                If e.Graphics IsNot Nothing Then
                    ' A 2-pixel light grey line along the top edge of each cell in a voucher's
                    ' first line separates one voucher from the next.
                    If .Item(e.Row, "SET_LINE_NO") = 1 Then
                        Using vpenSeparator As New Pen(Color.LightGray, 2)
                            e.Graphics.DrawLine(vpenSeparator, New Point(e.Bounds.Left - 1, e.Bounds.Top - 1), New Point(e.Bounds.Left + e.Bounds.Width, e.Bounds.Top - 1))
                        End Using
                    End If

                End If
                ' Node rows hold no data, so their date values are read from the row below, the
                ' voucher's first line. A date of 1900-01-01, the value the query uses for a
                ' missing date, is drawn as blank.
                If e.Col = .Cols("POSTED_DATE").Index Or e.Col = .Cols("NEXT_BOOK_DATE").Index Then
                    vintMergedRow = e.Row
                    If .Rows(e.Row).IsNode Then
                        vintMergedRow = vintMergedRow + 1
                    End If
                    If CDate(.Item(vintMergedRow, e.Col)).CompareTo(CDate("1900-01-01")) = 0 Then
                        e.Text = ""
                        Exit Sub
                    End If
                End If

                ' This is what makes the grid a grouped view. Each node row shows its first line's
                ' header values. Detail rows leave the voucher columns blank so that only line
                ' data shows, unless an Export All is running.
                If e.Col < .Cols("ACCOUNT_8").Index Then
                    If .Rows(e.Row).IsNode Then
                        e.Text = .GetDataDisplay(e.Row + 1, e.Col)
                    Else
                        If Not mblnExporting Then e.Text = ""
                    End If
                End If
            End If

        End With

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The title block has three rows. Row 0 is the form and header captions, row 1 is left empty,
    ''' and row 2 is the created-on line. OnlySubtotals is passed through, which is the only
    ''' difference between the two export buttons.
    ''' </summary>
    Private Sub ExportGrid(Optional ByVal OnlySubtotals As Boolean = False)
        Dim vstrTitles(2, 0) As String
        Dim vfgGrids(0) As C1.Win.C1FlexGrid.C1FlexGrid
        Dim vstrSuffix As String = ""
        Dim vstrDummy As String = ""
        Dim vstrString As String = ""
        Dim vblnReserved As Boolean = False
        Dim vblnRepeatGroupColumns As Boolean
        Dim vblnRepeatLevelSubtotals As Boolean
        Dim vblnGridHasNodes As Boolean
        Dim vdtmToday As Date

        vfgGrids(0) = fgData
        vstrTitles(0, 0) = Me.Text & " - " & uctjFormHeader.CaptionRight & " - [" & uctjFormHeader.CaptionLeft & "]"

        vdtmToday = ServerDateTime
        ' The timestamp is the server's date and time, not the workstation's, formatted in short
        ' date and time.
        vstrTitles(2, 0) = LGS("litCreatedOnAt", "Created on %1 at %2", , FormatDateTime(vdtmToday, DateFormat.ShortDate), FormatDateTime(vdtmToday, DateFormat.ShortTime))

        SendFlexGridToExcel(vfgGrids, vstrTitles, True, False, False, Nothing, vstrSuffix, vstrDummy, vstrString, Nothing, True, False, False, vblnReserved, vblnRepeatGroupColumns, vblnRepeatLevelSubtotals, OnlySubtotals, vblnGridHasNodes, False)

    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ' Summary export asks for subtotal rows only, the voucher nodes, so no separate summary
        ' data is built.
        Dim vblnOnlySubTotals As Boolean = True

        Me.Cursor = Cursors.WaitCursor
        ExportGrid(vblnOnlySubTotals)
        Me.Cursor = Cursors.Arrow

    End Sub

    Private Sub btnExportAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportAll.Click

        Me.Cursor = Cursors.WaitCursor


        ' Repainting is suspended and mblnExporting is set for the length of the export, so detail
        ' rows carry their voucher values while the grid is written out.
        fgData.Redraw = False
        mblnExporting = True

        ExportGrid(False)

        mblnExporting = False
        ' Refresh after clearing the flag repaints with the detail rows' voucher columns blanked
        ' again.
        fgData.Refresh()
        fgData.Redraw = True

        Me.Cursor = Cursors.Arrow

    End Sub

    Private Sub btnClearFilters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearFilters.Click
        NewSearch()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        'Purpose: To rebuild table based on selected criteria

        If tjtxtVoucherNumber.Text.Length = 0 Then
            ' The range check is skipped when a voucher number is entered, because RefreshData
            ' then ignores the dates. It applies only when both ends are set. For example, a From
            ' date in March with a To date in January is rejected before any query runs.
            If chkDates.Checked Then
                If tjdatFrom.ValueIsDbNull = False And tjdatTo.ValueIsDbNull = False Then
                    If tjdatFrom.Value > tjdatTo.Value Then
                        MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", _
                                     , LGS("litInvDateRange", "Date Range")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        tjdatFrom.Focus()
                        Exit Sub
                    End If
                End If
            End If
        End If

        Me.Cursor = Cursors.WaitCursor

        ' The result of RefreshData is not checked. A failed search has already shown its own
        ' message.
        RefreshData()

        With tjtxtCustomer
            ' A customer goes onto the recently-used debtor list only after it validated, and only
            ' after the search has run.
            If .Text.Trim.Length > 0 And .FMAValidated = True Then
                MostRecentlyUsed_Set(MostRecentlyUsedTypes.mruAccountDebtor, .Text, .FMADescription, "")
            End If
        End With

        Me.Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Marks one voucher as terminated by stamping today's date and the current user on its REUSE
    ''' record, then searches again. In this mode the query keeps only vouchers with no termination
    ''' date, so the voucher leaves the list.
    ''' </summary>
    Private Sub btnTerminate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTerminate.Click
        'Purpose: Make up the new instruction and update

        Dim vstrSQL As String
        Dim vintResponse As Integer
        Dim vintRow As Integer

        ' Nothing happens unless the selection is on a data row.
        If fgData.Row >= fgData.Rows.Fixed And fgData.Row < fgData.Rows.Count Then

            ' A blank REUSE_DBKEY means the selection is a voucher node row, which holds no data.
            ' The key is then taken from the row below, the voucher's first line.
            If fgData.GetDataDisplay(fgData.Row, fgData.Cols("REUSE_DBKEY").Index).Trim.Length = 0 Then
                'a sub ordinate row, need to get the parent row
                If fgData.Row + 1 >= fgData.Rows.Count Then
                    'no further down
                    Exit Sub
                Else
                    'use child row
                    vintRow = fgData.Row + 1
                End If
            Else
                vintRow = fgData.Row
            End If

            'Message asking if sure terminate
            vintResponse = MsgBoxTJ(LGS("msgInvCancelRV", "Are you sure you want to terminate this Recurring Voucher?"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, , , , , MessageBoxDefaultButton.Button2)

            ' The question defaults to No (Button2), so pressing Enter without reading does not
            ' terminate.
            If vintResponse = MsgBoxResult.No Then
                Exit Sub
            End If

            'set up current date/time and user
            vstrSQL = "UPDATE EUROBS.REUSE" & _
                        " SET DATE_ABORTED = '" & Today.ToString("yyyyMMdd") & "'," & _
                        " ABORTED_BY_S = '" & Replace(CStr(gApp.CurrentFMAUser.UserID), "'", "''") & _
                        "' WHERE REUSE_DBKEY = '" & fgData(vintRow, "REUSE_DBKEY").ToString.Replace("'", "''") & "'"

            Me.Cursor = Cursors.WaitCursor

            ' The date is written as yyyyMMdd from the workstation's calendar, the same text
            ' layout the query reads back with the 'YYYYMMDD' mask. The key and user ID have their
            ' quotes doubled because they are placed straight into the SQL text.
            ExecuteSQL(vstrSQL, Nothing, Nothing, Nothing)

            ' Refresh Recurring Voucher Data
            RefreshData()

            Me.Cursor = Cursors.Arrow
        End If
    End Sub

    ''' <summary>
    ''' Opens the invoice behind the selected voucher in a single reused enquiry form. It resolves
    ''' node rows to their first line the same way btnTerminate_Click does.
    ''' </summary>
    Private Sub btnViewInvoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewInvoice.Click
        'Purpose: Show the invoice of the selected row

        Dim vintRow As Integer

        If fgData.Row >= fgData.Rows.Fixed And fgData.Row < fgData.Rows.Count Then

            If fgData.GetDataDisplay(fgData.Row, fgData.Cols("REUSE_DBKEY").Index).Trim.Length = 0 Then
                'a sub ordinate row, need to get the parent row
                If fgData.Row + 1 >= fgData.Rows.Count Then
                    'no further down
                    Exit Sub
                Else
                    'use child row
                    vintRow = fgData.Row + 1
                End If
            Else
                vintRow = fgData.Row
            End If

            ' The form is configured only when it is created. Later views reuse the open form and
            ' only load a different invoice into it.
            If mfInvoiceEnquiry Is Nothing Then
                mfInvoiceEnquiry = New frmSalesInvEnquiry()
                mfInvoiceEnquiry.Icon = Me.Icon
                mfInvoiceEnquiry.FMAMenuNumber = Me.FMAMenuNumber
                mfInvoiceEnquiry.uctjFormHeader.CaptionLeft = LGS("litInvBtnViewInvoice", "View Invoice") & " " & _
                            fgData(vintRow, "VOUCHER_GROUP").ToString & "-" & fgData(vintRow, "INV_VOU_NO").ToString
                mfInvoiceEnquiry.Text = Me.Text
                mfInvoiceEnquiry.Icon = Me.Icon
                mfInvoiceEnquiry.AccessibleDescription = Me.AccessibleDescription
            End If

            With mfInvoiceEnquiry
                ' Substring(10, 10) is zero-based, so it takes characters 11 to 20 of the key, the
                ' same slice the query joins to INVOICE_ID. CLng throws if those characters are
                ' not numeric.
                .ViewInvoice(CLng(fgData(vintRow, "REUSE_DBKEY").ToString.Substring(10, 10)), fgData(vintRow, "VOUCHER_GROUP").ToString, fgData(vintRow, "INV_VOU_NO").ToString)
                .Show()
            End With
        End If

    End Sub

    ''' <summary>
    ''' Closing this form also closes any invoice enquiry it opened.
    ''' </summary>
    Private Sub frmSalesInvRVMaintenance_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        If mfInvoiceEnquiry IsNot Nothing Then mfInvoiceEnquiry.Close()
    End Sub

    ''' <summary>
    ''' Clearing the field when the enquiry form is disposed is what lets the next View Invoice
    ''' create a new one.
    ''' </summary>
    Private Sub mfInvoiceEnquiry_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles mfInvoiceEnquiry.Disposed
        mfInvoiceEnquiry = Nothing
    End Sub

    Private Sub fgData_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgData.GotFocus
        'Purpose: Set default button when grid is focused

        If mblnRVEnquiry Then
            ' The grid's own Enter handling is switched off in its designer settings, so pressing
            ' Enter on a row clicks this default button: View Invoice in enquiry mode, Terminate
            ' Voucher in termination mode.
            Me.AcceptButton = btnViewInvoice
        Else
            Me.AcceptButton = btnTerminate
        End If

    End Sub

    Private Sub fgData_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgData.LostFocus
        'Purpose: Set default button when grid loses focus

        Me.AcceptButton = btnSearch

    End Sub

    ''' <summary>
    ''' The voucher-number filter replaces all other criteria in RefreshData, so the other filters
    ''' are made read-only while a number is present. Their values are kept and apply again once the
    ''' number is cleared.
    ''' </summary>
    Private Sub tjtxtVoucherNumber_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjtxtVoucherNumber.Validated
        'Purpose: Disable search criteria if a voucher number exists

        If tjtxtVoucherNumber.Text.Length > 0 Then
            chkDates.Enabled = False
            tjdatFrom.ReadOnly = True
            tjdatTo.ReadOnly = True
            tjcboVoucherGroup.ReadOnly = True
            tjcboUser.ReadOnly = True
            tjtxtCustomer.ReadOnly = True
            tjcboCurrency.ReadOnly = True
            tjcboStatus.ReadOnly = True
        Else
            chkDates.Enabled = True
            tjdatFrom.ReadOnly = False
            tjdatTo.ReadOnly = False
            tjcboVoucherGroup.ReadOnly = False
            tjcboUser.ReadOnly = False
            tjtxtCustomer.ReadOnly = False
            tjcboCurrency.ReadOnly = False
            tjcboStatus.ReadOnly = False
        End If
    End Sub

    Private Sub tjcbo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjcboUser.Validated, _
                tjcboVoucherGroup.Validated, tjcboCurrency.Validated
        Dim vtjcbo As ucTJCombo = sender
    End Sub

    Private Sub tjtxtCustomer_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjtxtCustomer.Validated
        Dim vtjtxt As ucTJTextBox = sender

    End Sub

    Private Sub tjcboStatus_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjcboStatus.Validated
        Dim vtjcbo As ucTJCombo = sender


    End Sub

    ''' <summary>
    ''' Reads the user's six security classification lists once, then walks the rows from the bottom
    ''' up. The first check a row fails removes its whole voucher: the voucher group, the invoice
    ''' account, then the line's nominal account, cost centre, project and A-code. Each check runs
    ''' only when the value is not blank, so node rows, which hold no values, are never tested.
    ''' </summary>
    Private Sub RemoveRowsUnaccessibleToUser(ByRef fg As C1.Win.C1FlexGrid.C1FlexGrid)
        With fg
            Dim rowData As System.Data.DataView
            Dim rowDataReuse As System.Data.DataView
            Dim rowInvoice As System.Data.DataView
            Dim rowDataCostCentre As System.Data.DataView

            Dim rowDataProject As System.Data.DataView
            Dim rowDataACode As System.Data.DataView
            Dim strResuseDBKey As String

            ' The lists are loaded once here and passed to every IsAccountRangeAllowed call,
            ' instead of being looked up for each row.
            rowData = GetUserSecurityClassifications("BOOK", FMACompany)
            rowDataReuse = GetUserSecurityClassifications("LEDG", FMACompany)
            rowInvoice = GetUserSecurityClassifications("NOM", FMACompany)
            rowDataCostCentre = GetUserSecurityClassifications("COST", FMACompany)
            rowDataProject = GetUserSecurityClassifications("PROJ", FMACompany)
            rowDataACode = GetUserSecurityClassifications("ACOD", FMACompany)

            ' Counting down means a removal never shifts the rows still to be checked. All six
            ' checks pass "R" as the access type.
            For vintRowCounter = .Rows.Count - 1 To .Rows.Fixed Step -1
                ' RemoveReuseEntry can delete several rows, including rows below the counter. The
                ' counter is pulled back to the new last row so the next read stays inside the
                ' grid.
                If vintRowCounter > .Rows.Count - 1 Then vintRowCounter = .Rows.Count - 1
                If CNullStr(.Item(vintRowCounter, "VOUCHER_GROUP")).Length > 0 And IsAccountRangeAllowed("BOOK", FMACompany, CNullStr(.Item(vintRowCounter, "VOUCHER_GROUP")), "R", rowData) = False Then
                    strResuseDBKey = CNullStr(.Item(vintRowCounter, "REUSE_DBKEY"))
                    RemoveReuseEntry(fg, strResuseDBKey)
                ElseIf CNullStr(.Item(vintRowCounter, "INV_ACCOUNT")).Length > 0 And IsAccountRangeAllowed("LEDG", FMACompany, CNullStr(.Item(vintRowCounter, "INV_ACCOUNT")), "R", rowDataReuse) = False Then
                    strResuseDBKey = CNullStr(.Item(vintRowCounter, "REUSE_DBKEY"))
                    RemoveReuseEntry(fg, strResuseDBKey)
                ElseIf CNullStr(.Item(vintRowCounter, "ACCOUNT_8")).Length > 0 And IsAccountRangeAllowed("NOM", FMACompany, CNullStr(.Item(vintRowCounter, "ACCOUNT_8")), "R", rowInvoice) = False Then
                    strResuseDBKey = CNullStr(.Item(vintRowCounter, "REUSE_DBKEY"))
                    RemoveReuseEntry(fg, strResuseDBKey)
                ElseIf CNullStr(.Item(vintRowCounter, "COST_CENTRE")).Length > 0 And IsAccountRangeAllowed("COST", FMACompany, CNullStr(.Item(vintRowCounter, "COST_CENTRE")), "R", rowDataCostCentre) = False Then
                    strResuseDBKey = CNullStr(.Item(vintRowCounter, "REUSE_DBKEY"))
                    RemoveReuseEntry(fg, strResuseDBKey)
                ElseIf CNullStr(.Item(vintRowCounter, "PROJECT")).Length > 0 And IsAccountRangeAllowed("PROJ", FMACompany, CNullStr(.Item(vintRowCounter, "PROJECT")), "R", rowDataProject) = False Then
                    strResuseDBKey = CNullStr(.Item(vintRowCounter, "REUSE_DBKEY"))
                    RemoveReuseEntry(fg, strResuseDBKey)
                ElseIf CNullStr(.Item(vintRowCounter, "A_CODE")).Length > 0 And IsAccountRangeAllowed("ACOD", FMACompany, CNullStr(.Item(vintRowCounter, "A_CODE")), "R", rowDataACode) = False Then
                    strResuseDBKey = CNullStr(.Item(vintRowCounter, "REUSE_DBKEY"))
                    RemoveReuseEntry(fg, strResuseDBKey)
                End If
            Next

        End With
    End Sub
    ''' <summary>
    ''' Removes every row carrying the given key, and also the node row directly above them. The
    ''' scan runs upward, so the first node met after a removal is that voucher's own node. For
    ''' example, with a node at row 2 and lines at rows 3 and 4: row 4 goes, then row 3, then node
    ''' row 2.
    ''' </summary>
    Private Sub RemoveReuseEntry(ByRef fg As C1.Win.C1FlexGrid.C1FlexGrid, ByRef ReuseDBKey As String)
        With fg
            Dim blnDeleteNode As Boolean
            blnDeleteNode = False
            For vntRowCounter = .Rows.Count - 1 To .Rows.Fixed Step -1
                ' The flag is cleared after the node is removed, so nodes further up, belonging to
                ' other vouchers, are kept.
                If blnDeleteNode = True And .Rows(vntRowCounter).IsNode = True Then
                    .RemoveItem(vntRowCounter)
                    blnDeleteNode = False
                ElseIf CNullStr(.Item(vntRowCounter, "REUSE_DBKEY")).Equals(ReuseDBKey) Then
                    .RemoveItem(vntRowCounter)
                    blnDeleteNode = True
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Replaces the grid's own column sort so that a voucher's lines are never separated.
    ''' </summary>
    Private Sub fgData_BeforeSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles fgData.BeforeSort
        'Purpose: as if user clicks 'their' column, we need to first sort by REUSE_DBKEY then REUSE_SEQUENCE then whatever else they have clicked on.

        With fgData
            ' The key and sequence are placed just right of the clicked column, so one sort over
            ' the three adjacent columns orders first by the clicked column, then key descending,
            ' then sequence ascending, following each column's Sort flag.
            .Cols("REUSE_DBKEY").Move(e.Col + 1)
            .Cols("REUSE_SEQUENCE").Move(e.Col + 2)
            .Cols(e.Col).Sort = e.Order
            ' The range covers only the data rows, so the header rows stay in place.
            .Sort(C1.Win.C1FlexGrid.SortFlags.UseColSort, .GetCellRange(.Rows.Fixed, e.Col, .Rows.Count - 1, e.Col + 2))
            ' Both helper columns are moved back to the end. CustomiseGrid's layout and the
            ' hidden-column range depend on them sitting there.
            .Cols("REUSE_DBKEY").Move(.Cols.Count - 1)
            .Cols("REUSE_SEQUENCE").Move(.Cols.Count - 1)
        End With

        ' The rows have moved, so the voucher nodes are rebuilt. e.Handled then stops the grid
        ' from running its own sort on top of this one.
        SetUpSubTotals()
        ' Without this, the grid would re-sort on the clicked column alone and break the grouping
        ' just built.
        e.Handled = True

    End Sub

    ''' <summary>
    ''' Rebuilds the voucher grouping: existing node rows are cleared, then a node is inserted
    ''' wherever any value in columns 0 to INV_ACCOUNT_NAME changes. No aggregate is computed, so
    ''' node rows carry no values of their own and get their displayed text from
    ''' fgData_OwnerDrawCell.
    ''' </summary>
    Private Sub SetUpSubTotals()
        With fgData
            ' The tree is drawn in column 0, the voucher group column, so the expand and collapse
            ' glyphs sit beside the voucher group.
            .Tree.Column = 0
            .Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.CompleteLeaf
            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Clear)
            ' The grouping relies on rows being sorted so each voucher's lines are adjacent.
            ' Otherwise one voucher would be split into several nodes.
            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.None, 0, 0, .Cols("INV_ACCOUNT_NAME").Index, -1, "")
        End With

    End Sub

    ''' <summary>
    ''' Before the first search binds data, the named columns that the width routine reads do not
    ''' yet exist, so resizing is ignored until then.
    ''' </summary>
    Private Sub frmSalesInvRVMaintenance_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        'Purpose: Adjust columns based on form width

        If fgData.DataSource IsNot Nothing Then
            CustomiseGridColWidths()
        End If
    End Sub

    ''' <summary>
    ''' A double-click on a node row expands or collapses it. A double-click on a line row opens
    ''' that voucher's invoice, the same as the View Invoice button.
    ''' </summary>
    Private Sub fgData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgData.DoubleClick
        Dim vgrid As C1.Win.C1FlexGrid.C1FlexGrid = sender

        With vgrid
            Dim vintRow As Integer = .MouseRow
            If vintRow >= .Rows.Fixed Then
                If .Rows(vintRow).IsNode Then
                    ' Setting Expanded to the current Collapsed value flips the node's state.
                    .Rows(vintRow).Node.Expanded() = .Rows(vintRow).Node.Collapsed

                Else
                    ' The handler is called directly, and it reads only the grid's current row, so
                    ' the sender and arguments passed here are not used.
                    btnViewInvoice_Click(btnViewInvoice, Nothing)
                End If
            End If
        End With
    End Sub
End Class
