Imports C1.Win.C1FlexGrid

''' <summary>
''' Lists a company's unapproved supplier invoice vouchers up to a chosen invoice date. The host
''' sets Tag to an object exposing Number and Name, then calls Initialised, which sets the captions,
''' reads the home currency and picks a default date. Search runs RefreshData, which builds one SQL
''' statement, loads it into mdvData and reworks the rows in place before binding them to fgData.
''' CustomizeGrid then orders, captions and hides columns, and the rows are shaded by voucher.
''' Export is only enabled after a search, because it sends the bound grid together with the filter
''' summary saved by that search.
''' </summary>
Public Class ucExpenseAccruals

    ''' <summary>
    ''' AcceptButton is raised from the grid focus handlers and StatusChange after each search with
    ''' the record count, so a listener can react to them.
    ''' </summary>
    Public Event AcceptButton(ByVal btn As Button)
    Public Event CancelButton(ByVal btn As Button)
    Public Event HeaderChange(ByVal Text As String)
    Public Event StatusChange(ByVal Text As String)

    Const Registry_Key As String = "HKEY_CURRENT_USER\SOFTWARE\TJ Systems\FMA Apps\Expense Accruals"

    ''' <summary>
    ''' Tag is read late-bound, so the object placed in Tag must have a Number member before any
    ''' query runs; every SQL statement here filters on this value.
    ''' </summary>
    Friend ReadOnly Property FMACompany() As String
        Get
            Return Tag.Number
        End Get
    End Property

    Friend ReadOnly Property FMACompanyName() As String
        Get
            Return Tag.Name
        End Get
    End Property

    Public ReadOnly Property IsDotNet As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property hwnd As Long
        Get
            Return Handle
        End Get
    End Property

    ''' <summary>
    ''' Rebuilt by SetFilterSummary after each search and used as the second heading line of the
    ''' export, so it always describes the last search, not the date currently typed.
    ''' </summary>
    Dim mstrFilterSummary As String = ""
    ''' <summary>
    ''' Filled in Initialised; used to blank currency symbols that match it and as the heading of
    ''' the home-amount columns, so it must be set before RefreshData.
    ''' </summary>
    Dim mstrHomeCurrency As String = ""
    ''' <summary>
    ''' The sorted view bound to the grid; ShowColumn and TotalContraAmount scan it, so it must be
    ''' loaded before either is called.
    ''' </summary>
    Dim mdvData As DataView = Nothing

    ''' <summary>
    ''' HeaderText returns the localised title to the caller. On any exception a message is shown
    ''' and the function returns False.
    ''' </summary>
    Public Function Initialised(Optional ByRef HeaderText As String = "") As Boolean

        Try
            SetBackColour(Me, Nothing)

            AccessibleDescription = LGS("litUnapprovedInvoiceVouchers", "Unapproved Invoice Vouchers", TextSuffixes.tsNone, "", "", False, False, Nothing)
            HeaderText = AccessibleDescription
            lblInvDateUpto.Text = LGS("litInvoiceDateUpto", "Up to Invoice Date", TextSuffixes.tsColon, "", "", False, False, Nothing)
            btnRefresh.Text = LGS("cmdlblSearch", "Search", TextSuffixes.tsNone, "", "", False, False, Nothing)
            btnExport.Text = LGS("cmdExport", "Export", TextSuffixes.tsNone, "", "", False, False, Nothing)

            ' Single quotes in the company number are doubled so it stays inside the SQL string
            ' literal.
            mstrHomeCurrency = CNullStr(GetField("SELECT T90_HOME_CURRENCY FROM FMAVIEW.T90_VIEW WHERE T90_CO = '" & Replace(FMACompany, "'", "''") & "'", False))

            Dim mdatDefault As Date = GetLastDayOfCurrentReportingPeriod(FMACompany)

            ' A returned date of 1 January 1970 is treated as no reporting period, and the last
            ' period end date is used instead.
            If mdatDefault = #1/1/1970# Then
                mdatDefault = GetLastPeriodEndDate(FMACompany)
            End If
            tjdatUpToDate.Value = mdatDefault
            tjdatUpToDate.Focus()

            ' Stays disabled until RefreshData has filled the grid and re-enabled it.
            btnExport.Enabled = False

            Return True

        Catch ex As Exception
            MsgBoxTJ("An error occurred while opening """ & AccessibleName & """", MessageBoxButtons.OK, MessageBoxIcon.Warning, "", 0, "", ex, CType(-1, MessageBoxDefaultButton))
            gTrace.TraceException(ex)
        End Try

        Return False

    End Function

    Public Sub Activated()

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        ' The button panel doubles as a busy flag: RefreshData calls Application.DoEvents, so a
        ' second click could arrive mid-search, and with the panel disabled it is ignored.
        If pnlButtons.Enabled Then

            pnlButtons.Enabled = False
            Cursor = Cursors.WaitCursor

            Call RefreshData()

            Cursor = Cursors.Default
            Application.DoEvents()

            ' The grid and its top line start hidden and are shown only after the first search.
            fgData.Visible = True
            tjlnGridTop.Visible = True

            pnlButtons.Enabled = True
            fgData.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Builds an inner query with one row per voucher and contra line, then an outer query that
    ''' scales and signs the amounts and filters by company and date. Returns True only on success;
    ''' any runtime error jumps to PROC_ERR, shows the error text and returns False.
    ''' </summary>
    Private Function RefreshData() As Boolean

        Dim blnAltColour As Boolean = True
        Dim strSQL As String = ""

        Dim strSQLFilter As String = WhereSQLFromDates()

        On Error GoTo PROC_ERR

        fgData.Redraw = 0

        ' Account numbers are shown as first digit, dot, next six: 1234567 becomes 1.234567.
        ' Amounts are divided by the company's currency divider and negated, so a stored -12345
        ' with a divider of 100 shows as 123.45.
        strSQL = "SELECT COMPANY_NUMBER, VOUCHER_DATE, VOUCHER_GROUP, VOUCHER_NUMBER, SUBSTR(ACCOUNT_NUMBER,1,1) || '.' || SUBSTR(ACCOUNT_NUMBER,2,6) ACCOUNT_NO, ACCOUNT_NAME, " &
            "TEXT, REFERENCE, CURRENCY_SYMBOL, CURRENCY_CODE, (OPEN_AMOUNT_CURR/" & FMACurrencyDivider(FMACompany) & ") * -1 OPEN_AMOUNT_CURR, (OPEN_AMOUNT/" & FMACurrencyDivider(FMACompany) & ") * -1 OPEN_AMOUNT, " &
            "(OPEN_TAX_AMOUNT/" & FMACurrencyDivider(FMACompany) & ") * -1 OPEN_TAX_AMOUNT, CONTRA_ACCOUNT, CASE WHEN CONTRA_ACCOUNT IS NULL THEN '' ELSE SUBSTR(CONTRA_ACCOUNT,1,1) || '.' || " &
            "SUBSTR(CONTRA_ACCOUNT,2,6) END CONTRA_ACCOUNT_NO, CONTRA_NAME, COST_CENTRE, PROJECT, A_CODE, (CONTRA_AMOUNT_HOME/" & FMACurrencyDivider(FMACompany) & ") CONTRA_AMOUNT_HOME,"

        ' OPEN_AMOUNT_DIFF depends on INTRA_EC: '1' takes the gross alone, '2' gross plus tax,
        ' anything else gross minus tax. With gross 120 and tax 20, INTRA_EC '0' gives 100.
        ' RefreshData later subtracts the voucher's contra total from it.
        strSQL &= " CASE WHEN INTRA_EC = '1' THEN ((OPEN_AMOUNT/" & FMACurrencyDivider(FMACompany) & ") * -1) WHEN INTRA_EC = '2' THEN ((OPEN_AMOUNT/" & FMACurrencyDivider(FMACompany) & ") * -1) + " &
            "((OPEN_TAX_AMOUNT/" & FMACurrencyDivider(FMACompany) & ") * -1) ELSE ((OPEN_AMOUNT/" & FMACurrencyDivider(FMACompany) & ") * -1) - ((OPEN_TAX_AMOUNT/" & FMACurrencyDivider(FMACompany) & ") * -1) " &
            "END OPEN_AMOUNT_DIFF,"

        strSQL &= " (CONTRA_AMOUNT_TAX/" & FMACurrencyDivider(FMACompany) & ") CONTRA_AMOUNT_TAX,"

        ' The non-recoverable tax is the contra tax times NR_TAX_PC percent: contra tax 50 with
        ' NR_TAX_PC 40 gives 20.
        If gApp.HostType = HostTypes.HOST_HPUX Then
            strSQL &= " (CONTRA_AMOUNT_TAX/" & FMACurrencyDivider(FMACompany) & ") * (NR_TAX_PC/100) CONTRA_AMOUNT_NR_TAX,"
        Else
            strSQL &= " (CONTRA_AMOUNT_TAX/" & FMACurrencyDivider(FMACompany) & ") * (CAST(NR_TAX_PC AS MONEY)/100) CONTRA_AMOUNT_NR_TAX,"
        End If

        strSQL &= " ENTRY_DATE, APPROVER"

        strSQL &= " FROM (SELECT SUBSTR(g01.G01_DBKEY,1,3) AS COMPANY_NUMBER,"

        If gApp.HostType = HostTypes.HOST_HPUX Then
            ' Stored dates are six characters; a leading A to E stands for year prefixes 200 to
            ' 204 (years 2000–2049), and a plain digit is taken as a 19xx year. So B4MMDD reads as
            ' 2014MMDD. Both branches must decode the same way so the date filter in
            ' WhereSQLFromDates matches.
            strSQL &= " TO_DATE(TRANSLATE(g04.VOUCHER_DATE,'ABCDE','01234'),'RRMMDD') AS VOUCHER_DATE,"
        Else
            strSQL &= " CONVERT(DATETIME, CASE SUBSTR(VOUCHER_DATE, 1, 1) WHEN 'A' THEN '200' + SUBSTR(VOUCHER_DATE, 2, 5) WHEN 'B' THEN " &
                        "'201' + SUBSTR(VOUCHER_DATE, 2, 5) WHEN 'C' THEN '202' + SUBSTR(VOUCHER_DATE, 2, 5) WHEN 'D' THEN '203' + SUBSTR(VOUCHER_DATE, 2, 5) " &
                        "WHEN 'E' THEN '204' + SUBSTR(VOUCHER_DATE, 2, 5) ELSE '19' + VOUCHER_DATE END) AS VOUCHER_DATE,"
        End If

        ' Key layout relied on: G01_DBKEY characters 1–3 are the company and 4–10 the account;
        ' G04_DBKEY characters 11–12 are the voucher group and 13–18 the number. A reference is
        ' shown only when VAR_CODE is 'R', and currency code '00' means the home currency.
        strSQL &= " SUBSTR(g04.G04_DBKEY,11,2) VOUCHER_GROUP, SUBSTR(g04.G04_DBKEY,13,6) VOUCHER_NUMBER, SUBSTR(g01.G01_DBKEY,4,7) AS ACCOUNT_NUMBER, g01.ACCOUNT_NAME, g04.TEXT, " &
            "CASE WHEN g04.VAR_CODE = 'R' THEN g04.VAR_TEXT ELSE '' END REFERENCE, CASE g04.CURRENCY_CODE WHEN '00' THEN T90_HOME_CURRENCY ELSE T55_SYMBOL END CURRENCY_SYMBOL, g04.CURRENCY_CODE, " &
            "g04.OPEN_AMOUNT_CURR, g04.OPEN_AMOUNT, g04.OPEN_TAX_AMOUNT, g04c.CONTRA_ACCOUNT, " &
            "CASE WHEN g01c.ACCOUNT_NAME IS NOT NULL THEN g01c.ACCOUNT_NAME ELSE g01n.ACCOUNT_NAME END CONTRA_NAME,"

        ' The analysis code is split by type: C or K gives a cost centre, L a project, A an
        ' A-code, and D holds both, with the project in characters 1–7 and the cost centre in
        ' 8–12.
        strSQL &= " CASE WHEN g04c.ANALYSIS_TYPE IN ('C','K') THEN LTRIM(g04c.ANALYSIS_CODE) WHEN g04c.ANALYSIS_TYPE = 'D' THEN SUBSTR(g04c.ANALYSIS_CODE,8,5) ELSE '' END COST_CENTRE, " &
            "CASE WHEN g04c.ANALYSIS_TYPE = 'L' THEN RTRIM(g04c.ANALYSIS_CODE) WHEN g04c.ANALYSIS_TYPE = 'D' THEN SUBSTR(g04c.ANALYSIS_CODE,1,7) ELSE '' END PROJECT, " &
            "CASE WHEN g04c.ANALYSIS_TYPE = 'A' THEN g04c.ANALYSIS_CODE ELSE '' END A_CODE,"

        ' INTRA_EC is '0' unless the tax type's usage is E, F or Y; then it is '2' when
        ' T91_PURCHASES is empty, seven spaces or seven zeros, and '1' otherwise.
        strSQL &= " g04c.OPEN_AMOUNT CONTRA_AMOUNT_HOME, CASE WHEN T91_USAGE IN ('E','F','Y') THEN CASE WHEN T91_PURCHASES = '' THEN '2' WHEN T91_PURCHASES = '       ' THEN '2' WHEN " &
            "T91_PURCHASES = '0000000' THEN '2' ELSE '1' END ELSE '0' END INTRA_EC, g04c.OPEN_TAX_AMOUNT CONTRA_AMOUNT_TAX, g04.NR_TAX_PC,"

        If gApp.HostType = HostTypes.HOST_HPUX Then
            strSQL &= " TO_DATE(TRANSLATE(g04.BOOK_DATE,'ABCDE','01234'),'RRMMDD') AS ENTRY_DATE,"
        Else
            strSQL &= " CONVERT(DATETIME, CASE SUBSTR(BOOK_DATE, 1, 1) WHEN 'A' THEN '200' + SUBSTR(BOOK_DATE, 2, 5) WHEN 'B' THEN '201' + SUBSTR(BOOK_DATE, 2, 5) WHEN 'C' THEN '202' + " &
                "SUBSTR(BOOK_DATE, 2, 5) WHEN 'D' THEN '203' + SUBSTR(BOOK_DATE, 2, 5) WHEN 'E' THEN '204' + SUBSTR(BOOK_DATE, 2, 5) ELSE '19' + BOOK_DATE END) AS ENTRY_DATE,"
        End If

        strSQL &= " T84_NAME APPROVER"

        ' Contra lines are left-joined and lines of type T or Q are excluded, so a voucher with
        ' three contra lines yields three rows and one with none yields a single row with empty
        ' contra fields. The contra name comes from ESPG01 and falls back to ESPG01N.
        strSQL &= " FROM EUROBS.ESPG01 g01 JOIN FMAVIEW.T90_VIEW ON SUBSTR(g01.G01_DBKEY,1,3) = T90_CO JOIN EUROBS.ESPG04A g04 ON SUBSTR(g01.G01_DBKEY,1,10) = SUBSTR(g04.G04_DBKEY,1,10) " &
            "LEFT JOIN EUROBS.ESPG04C g04c ON g04.G04_DBKEY = g04c.G04_DBKEY AND g04.SERIAL_VOU_NO = g04c.SERIAL_VOU_NO AND G04c.LINE_TYPE NOT IN ('T','Q') LEFT JOIN EUROBS.ESPG01 g01c " &
            "ON SUBSTR(g04c.G04_DBKEY,1,3) = SUBSTR(g01c.G01_DBKEY,1,3) AND g04c.CONTRA_ACCOUNT = SUBSTR(g01c.G01_DBKEY,4,7) LEFT JOIN EUROBS.ESPG01N g01n ON " &
            "SUBSTR(g04c.G04_DBKEY,1,3) = SUBSTR(g01n.G01_DBKEY,1,3) AND g04c.CONTRA_ACCOUNT = SUBSTR(g01n.G01_DBKEY,4,7) LEFT JOIN FMAVIEW.T55_VIEW_ALL_CO ON " &
            "SUBSTR(g04.G04_DBKEY,1,3) = T55_CO AND g04.CURRENCY_CODE = T55_SHORT_CODE LEFT JOIN FMAVIEW.T84_VIEW_ALL_CO ON SUBSTR(g04.G04_DBKEY,1,3) = T84_CO AND " &
            "LTRIM(RTRIM(g04.APPROVER_1)) = LTRIM(RTRIM(T84_KEY)) LEFT JOIN FMAVIEW.T91_VIEW_ALL_CO ON SUBSTR(g04.G04_DBKEY,1,3) = T91_CO AND g04c.TAX_TYPE = T91_TAX_TYPE"

        ' The company and date filters apply to the derived columns of the inner query, which is
        ' why the date filter uses the converted VOUCHER_DATE.
        strSQL &= ") g04 WHERE COMPANY_NUMBER = '" & Replace(FMACompany, "'", "''") & "'"

        If strSQLFilter.Length > 0 Then
            strSQL &= " AND " & strSQLFilter
        End If

        ' The statement is written with SUBSTR and || and rewritten as a whole for Windows hosts,
        ' so every fragment must use those spellings; any text already containing SUBSTRING would
        ' be corrupted.
        If gApp.HostType = HostTypes.HOST_WINDOWS Then
            strSQL = Replace(strSQL, "SUBSTR", "SUBSTRING")
            strSQL = Replace(strSQL, "||", "+")
        End If

        mdvData = GetView(strSQL, False)

        Application.DoEvents()

        ' The sort groups each voucher's lines together in contra account order; the pass that
        ' blanks repeated voucher columns compares each row only with the row above, so it depends
        ' on this order.
        mdvData.Sort = "VOUCHER_DATE ASC, VOUCHER_GROUP ASC, VOUCHER_NUMBER ASC, CONTRA_ACCOUNT ASC"
        'Nullify duplicate debit account information

        If mdvData.Count > 0 Then

            Dim strVDate As String = ""
            Dim strVGroup As String = ""
            Dim strVNumber As String = ""
            Dim blnRowMatched As Boolean

            ' Runs before the blanking pass so every row still carries its voucher's difference.
            ' Key values are picked up while walking the row's columns, so VOUCHER_DATE,
            ' VOUCHER_GROUP and VOUCHER_NUMBER must come before OPEN_AMOUNT_DIFF in the SELECT
            ' order. With a difference of 100 and contra lines of 60 and 40, the result is 0,
            ' which is blanked below.
            For i = 0 To mdvData.Count - 1
                For j = 0 To mdvData.Table.Columns.Count - 1
                    Select Case mdvData.Table.Columns(j).ColumnName
                        Case "VOUCHER_DATE"
                            strVDate = CStr(mdvData.Item(i).Item(j))
                        Case "VOUCHER_GROUP"
                            strVGroup = CStr(mdvData.Item(i).Item(j))
                        Case "VOUCHER_NUMBER"
                            strVNumber = CStr(mdvData.Item(i).Item(j))
                        Case "OPEN_AMOUNT_DIFF"
                            mdvData.Item(i).Item(j) -= TotalContraAmount(strVDate, strVGroup, strVNumber)
                    End Select
                Next
            Next

            ' When a row has the same date, group and number as the row above, its voucher-level
            ' columns are cleared, so only the first row of a voucher shows the creditor, amounts
            ' and approver and later rows show just their contra details. Key and contra columns
            ' are never cleared, which keeps the comparison valid all the way up.
            For i = mdvData.Count - 1 To 1 Step -1
                blnRowMatched = True
                For j = 0 To mdvData.Table.Columns.Count - 1
                    Select Case mdvData.Table.Columns(j).ColumnName
                        Case "VOUCHER_DATE", "VOUCHER_GROUP", "VOUCHER_NUMBER"
                            If mdvData.Item(i).Item(j) <> mdvData.Item(i - 1).Item(j) Then
                                blnRowMatched = False
                                Exit For
                            End If
                    End Select
                Next
                If blnRowMatched = True Then
                    For j = 0 To mdvData.Table.Columns.Count - 1
                        Select Case mdvData.Table.Columns(j).ColumnName
                            Case "ACCOUNT_NO", "ACCOUNT_NAME", "TEXT", "REFERENCE", "CURRENCY_SYMBOL", "OPEN_AMOUNT_CURR", "OPEN_AMOUNT", "OPEN_TAX_AMOUNT", "OPEN_AMOUNT_DIFF", "ENTRY_DATE", "APPROVER"
                                mdvData.Item(i).Item(j) = DBNull.Value
                        End Select
                    Next
                End If
            Next

            ' Home-currency symbols and zero amounts are cleared so the grid shows blanks, and so
            ' ShowColumn treats a column whose values are all zero as empty and drops it.
            For i = 0 To mdvData.Count - 1
                For j = 0 To mdvData.Table.Columns.Count - 1
                    Select Case mdvData.Table.Columns(j).ColumnName
                        Case "CURRENCY_SYMBOL"
                            If CNullStr(mdvData.Item(i).Item(j)) = mstrHomeCurrency Then mdvData.Item(i).Item(j) = DBNull.Value
                        Case "OPEN_AMOUNT_CURR"
                            If CNullDec(mdvData.Item(i).Item(j)) = 0 Then mdvData.Item(i).Item(j) = DBNull.Value
                        Case "OPEN_AMOUNT_DIFF", "CONTRA_AMOUNT_NR_TAX"
                            If CNullDec(mdvData.Item(i).Item(j)) = 0 Then mdvData.Item(i).Item(j) = DBNull.Value
                    End Select
                Next
            Next

        End If

        ' CustomizeGrid must follow the binding because it looks up the bound columns by name.
        fgData.DataSource = mdvData
        Application.DoEvents()
        Call CustomizeGrid()

        With fgData
            .AutoSizeCols()
            .Col = 0
            ' Columns 0 to 2 are the voucher date, group and number only because CustomizeGrid
            ' moved them there; the shading flag flips whenever that key changes from the row
            ' above, so the shading changes at each new voucher.
            If Not .Rows.Count <= .Rows.Fixed Then
                Dim cs As CellStyle = .Styles.Add("NewStyle12")
                cs.BackColor = FMAGridAltColour(30)
                For i = .Rows.Fixed To .Rows.Count - 1
                    If i = .Rows.Fixed OrElse (.Item(i, 0).ToString <> .Item(i - 1, 0).ToString Or .Item(i, 1).ToString <> .Item(i - 1, 1).ToString Or .Item(i, 2).ToString <> .Item(i - 1, 2).ToString) Then
                        If blnAltColour Then blnAltColour = False Else blnAltColour = True
                    End If
                    If blnAltColour Then
                        For c As Integer = 0 To .Cols.Count - 1
                            .SetCellStyle(i, c, cs)
                        Next
                    End If
                Next
                ' Selects the first data row, or the last header row when the search returned
                ' nothing.
                .Row = .Rows.Fixed
            Else
                .Row = .Rows.Fixed - 1
            End If
            .Redraw = 1
        End With

        RaiseEvent StatusChange(LGS("litRecordsFound", "%1 record(s) found.", TextSuffixes.tsNone, CStr(mdvData.Count), "", False, False, Nothing))
        Call SetFilterSummary()
        ' Export is enabled only while the grid, including its two header rows, has fewer than
        ' 65534 rows.
        btnExport.Enabled = fgData.Rows.Count < 65534

        RefreshData = True

Exit_Proc:
        Exit Function

PROC_ERR:
        fgData.Redraw = 1
        MsgBoxTJ("Unable to display list." & vbNewLine & vbNewLine & Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning, CStr(Me.Tag), 0, "", Nothing, CType(-1, MessageBoxDefaultButton))
        GoTo Exit_Proc

    End Function

    ''' <summary>
    ''' Returns an empty string when no date is set, and RefreshData then adds no date filter. The
    ''' end date is made inclusive by testing against the day after it: an end date of the 31st
    ''' becomes VOUCHER_DATE &lt; the 1st of the next month. Windows hosts compare against a
    ''' yyyyMMdd string, and other hosts use TO_DATE with yyMMdd.
    ''' </summary>
    Private Function WhereSQLFromDates() As String

        WhereSQLFromDates = ""

        If tjdatUpToDate.ValueIsDbNull = False Then
            If gApp.HostType = HostTypes.HOST_WINDOWS Then
                WhereSQLFromDates &= " VOUCHER_DATE < '" & Format(CDate(tjdatUpToDate.Value).AddDays(1), "yyyyMMdd") & "'"
            Else
                WhereSQLFromDates &= " VOUCHER_DATE < TO_DATE('" & Format(CDate(tjdatUpToDate.Value).AddDays(1), "yyMMdd") & "','yyMMdd')"
            End If
        End If

    End Function

    ''' <summary>
    ''' Moves each wanted column to the next position i in display order, merges the two header rows
    ''' of that column into one caption cell, and sets its format. Replacing the first space with a
    ''' line feed splits a caption over two lines, as in Invoice then Date. .Cols(name) needs the
    ''' SQL alias to exist, so renaming an alias in RefreshData breaks this method.
    ''' </summary>
    Private Sub CustomizeGrid()

        With fgData
            .Rows(0).AllowMerging = True
            .Rows(1).AllowMerging = True

            Dim i As Integer = 0
            Dim cr As C1.Win.C1FlexGrid.CellRange
            Dim c As String = ""

            c = "VOUCHER_DATE"
            .Cols(c).Move(i)
            .Cols(i).AllowMerging = True
            .Cols(i).Visible = True
            .Cols(i).TextAlign = TextAlignEnum.CenterCenter
            .Cols(i).Format = System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
            cr = .GetCellRange(0, i, 1, i)
            cr.Data = Replace(LGS("litInvoiceDateHeader", "Invoice Date", TextSuffixes.tsNone, "", "", False, False, Nothing), " ", vbLf, 1, 1)
            cr.StyleNew.TextAlign = TextAlignEnum.CenterCenter

            i = i + 1
            c = "VOUCHER_GROUP"
            .Cols(c).Move(i)
            .Cols(i).AllowMerging = True
            cr = .GetCellRange(0, i, 1, i)
            cr.Data = LGS("litVoucherGroupAbrev", "VG", TextSuffixes.tsNone, "", "", False, False, Nothing)

            i = i + 1
            c = "VOUCHER_NUMBER"
            .Cols(c).Move(i)
            .Cols(i).AllowMerging = True
            cr = .GetCellRange(0, i, 1, i)
            cr.Data = Replace(LGS("litVoucherNumberHeader", "Voucher Number", TextSuffixes.tsNone, "", "", False, False, Nothing), " ", vbLf, 1, 1)

            i = i + 1
            c = "ACCOUNT_NO"
            .Cols(c).Move(i)
            .Cols(i).AllowMerging = True
            cr = .GetCellRange(0, i, 1, i)
            cr.Data = LGS("litCreditor", "Creditor", TextSuffixes.tsNone, "", "", False, False, Nothing)

            i = i + 1
            c = "ACCOUNT_NAME"
            .Cols(c).Move(i)
            .Cols(i).AllowMerging = True
            cr = .GetCellRange(0, i, 1, i)
            cr.Data = LGS("litName", "Name", TextSuffixes.tsNone, "", "", False, False, Nothing)

            i += 1
            c = "TEXT"
            .Cols(c).Move(i)
            .Cols(i).AllowMerging = True
            cr = .GetCellRange(0, i, 1, i)
            cr.Data = LGS("litText", "Text", TextSuffixes.tsNone, "", "", False, False, Nothing)

            i = i + 1
            c = "REFERENCE"
            .Cols(c).Move(i)
            .Cols(i).AllowMerging = True
            cr = .GetCellRange(0, i, 1, i)
            cr.Data = LGS("litReference", "Reference", TextSuffixes.tsNone, "", "", False, False, Nothing)

            i = i + 1
            c = "CURRENCY_SYMBOL"
            .Cols(c).Move(i)
            .Cols(i).AllowMerging = True
            .Cols(i).TextAlign = TextAlignEnum.RightCenter
            cr = .GetCellRange(0, i, 1, i)
            cr.Data = LGS("litCurrency", "Currency", TextSuffixes.tsNone, "", "", False, False, Nothing)
            cr.StyleNew.TextAlign = TextAlignEnum.RightCenter

            i = i + 1
            c = "OPEN_AMOUNT_CURR"
            .Cols(c).Move(i)
            .Cols(i).AllowMerging = True
            .Cols(i).Format = "###,##0.00;(###,##0.00)"
            .Cols(i).TextAlign = TextAlignEnum.RightCenter
            cr = .GetCellRange(0, i, 1, i)
            cr.Data = Replace(LGS("litCurrencyGross", "Currency Gross", TextSuffixes.tsNone, "", "", False, False, Nothing), " ", vbLf, 1, 1)
            cr.StyleNew.TextAlign = TextAlignEnum.RightCenter

            i = i + 1
            c = "OPEN_AMOUNT"
            .Cols(c).Move(i)
            .Cols(i).AllowMerging = True
            .Cols(i).Format = "###,##0.00;(###,##0.00)"
            .Cols(i).TextAlign = TextAlignEnum.RightCenter
            cr = .GetCellRange(0, i, 1, i)
            cr.Data = mstrHomeCurrency
            cr.StyleNew.TextAlign = TextAlignEnum.RightCenter

            i = i + 1
            c = "OPEN_TAX_AMOUNT"
            .Cols(c).Move(i)
            .Cols(i).AllowMerging = True
            .Cols(i).Format = "###,##0.00;(###,##0.00)"
            .Cols(i).TextAlign = TextAlignEnum.RightCenter
            cr = .GetCellRange(0, i, 1, i)
            cr.Data = LGS("litVAT", "VAT", TextSuffixes.tsNone, "", "", False, False, Nothing)
            cr.StyleNew.TextAlign = TextAlignEnum.RightCenter

            i = i + 1
            c = "CONTRA_ACCOUNT_NO"
            .Cols(c).Move(i)
            .Cols(i).AllowMerging = True
            cr = .GetCellRange(0, i, 1, i)
            cr.Data = LGS("litContra", "Contra", TextSuffixes.tsNone, "", "", False, False, Nothing)

            i = i + 1
            c = "CONTRA_NAME"
            .Cols(c).Move(i)
            .Cols(i).AllowMerging = True
            cr = .GetCellRange(0, i, 1, i)
            cr.Data = LGS("litContraName", "Contra Name", TextSuffixes.tsNone, "", "", False, False, Nothing)

            i = i + 1
            c = "COST_CENTRE"
            .Cols(c).Move(i)
            .Cols(i).AllowMerging = True
            cr = .GetCellRange(0, i, 1, i)
            cr.Data = Replace(LGS("litCostCentre", "Cost Centre", TextSuffixes.tsNone, "", "", False, False, Nothing), " ", vbLf, 1, 1)

            i = i + 1
            c = "PROJECT"
            .Cols(c).Move(i)
            .Cols(i).AllowMerging = True
            cr = .GetCellRange(0, i, 1, i)
            cr.Data = LGS("litProject", "Project", TextSuffixes.tsNone, "", "", False, False, Nothing)

            ' Optional columns are placed only when ShowColumn finds a value; when one is skipped,
            ' i does not advance and the following columns close up.
            If ShowColumn("A_CODE") Then
                i = i + 1
                c = "A_CODE"
                .Cols(c).Move(i)
                .Cols(i).AllowMerging = True
                cr = .GetCellRange(0, i, 1, i)
                cr.Data = LGS("litACode", "A-code", TextSuffixes.tsNone, "", "", False, False, Nothing)
            End If

            i = i + 1
            c = "CONTRA_AMOUNT_HOME"
            .Cols(c).Move(i)
            .Cols(i).AllowMerging = True
            .Cols(i).Format = "###,##0.00;(###,##0.00)"
            .Cols(i).TextAlign = TextAlignEnum.RightCenter
            cr = .GetCellRange(0, i, 1, i)
            ' The caption takes the home currency as its %1 argument, so with a home currency of
            ' GBP it reads Cost then GBP on two lines.
            cr.Data = Replace(LGS("litCostCurrency", "Cost %1", TextSuffixes.tsNone, mstrHomeCurrency, "", False, False, Nothing), " ", vbLf, 1, 1)
            cr.StyleNew.TextAlign = TextAlignEnum.RightCenter

            If ShowColumn("OPEN_AMOUNT_DIFF") Then
                i = i + 1
                c = "OPEN_AMOUNT_DIFF"
                .Cols(c).Move(i)
                .Cols(i).AllowMerging = True
                .Cols(i).Format = "###,##0.00;(###,##0.00)"
                .Cols(i).TextAlign = TextAlignEnum.RightCenter
                cr = .GetCellRange(0, i, 1, i)
                cr.Data = LGS("litDiff", "Diff.", TextSuffixes.tsNone, "", "", False, False, Nothing)
                cr.StyleNew.TextAlign = TextAlignEnum.RightCenter
            End If

            If ShowColumn("CONTRA_AMOUNT_NR_TAX") Then
                i = i + 1
                c = "CONTRA_AMOUNT_NR_TAX"
                .Cols(c).Move(i)
                .Cols(i).AllowMerging = True
                .Cols(i).Format = "###,##0.00;(###,##0.00)"
                .Cols(i).TextAlign = TextAlignEnum.RightCenter
                cr = .GetCellRange(0, i, 1, i)
                cr.Data = LGS("litNrTax", "NR Tax.", TextSuffixes.tsNone, "", "", False, False, Nothing)
                cr.StyleNew.TextAlign = TextAlignEnum.RightCenter
            End If

            i = i + 1
            c = "ENTRY_DATE"
            .Cols(c).Move(i)
            .Cols(i).AllowMerging = True
            .Cols(i).TextAlign = TextAlignEnum.CenterCenter
            .Cols(i).Format = System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
            cr = .GetCellRange(0, i, 1, i)
            cr.Data = Replace(LGS("litEntryDateHeader", "Entry Date", TextSuffixes.tsNone, "", "", False, False, Nothing), " ", vbLf, 1, 1)
            cr.StyleNew.TextAlign = TextAlignEnum.CenterCenter

            i = i + 1
            c = "APPROVER"
            .Cols(c).Move(i)
            .Cols(i).AllowMerging = True
            cr = .GetCellRange(0, i, 1, i)
            cr.Data = LGS("litApprover", "Approver", TextSuffixes.tsNone, "", "", False, False, Nothing)

            ' Everything after APPROVER is hidden: the company number, raw contra account, contra
            ' tax and any optional column that was not placed.
            For c_Id As Integer = i + 1 To .Cols.Count - 1
                .Cols(c_Id).Visible = False
            Next

        End With

    End Sub

    ''' <summary>
    ''' Returns True at the first row whose value in the column has non-empty text. DBNull values,
    ''' including those blanked in RefreshData, count as empty, so the function returns False for an
    ''' empty view or a column with no text.
    ''' </summary>
    Private Function ShowColumn(ByVal ColumnName As String) As Boolean

        For i As Integer = 0 To mdvData.Count - 1
            For j As Integer = 0 To mdvData.Table.Columns.Count - 1
                If mdvData.Table.Columns(j).ColumnName = ColumnName Then
                    If mdvData.Item(i).Item(j).ToString.Length > 0 Then
                        Return True
                    Else
                        Exit For
                    End If
                End If
            Next
        Next

        Return False

    End Function

    ''' <summary>
    ''' Sums CONTRA_AMOUNT_HOME over every row with the same date, group and number; for contra
    ''' lines of 60 and 40 it returns 100. The match flag is settled before the amount column is
    ''' reached only because the key columns come first in the SELECT. Each call scans the whole
    ''' view, and RefreshData calls it once per row, so the work grows with the square of the row
    ''' count.
    ''' </summary>
    Private Function TotalContraAmount(VDate As String, VGroup As String, VNumber As String) As Decimal

        TotalContraAmount = 0

        For i As Integer = 0 To mdvData.Count - 1
            Dim blnRowMatched As Boolean = True
            For j As Integer = 0 To mdvData.Table.Columns.Count - 1
                Select Case mdvData.Table.Columns(j).ColumnName
                    Case "VOUCHER_DATE"
                        If mdvData.Item(i).Item(j) <> VDate Then
                            blnRowMatched = False
                        End If
                    Case "VOUCHER_GROUP"
                        If mdvData.Item(i).Item(j) <> VGroup Then
                            blnRowMatched = False
                        End If
                    Case "VOUCHER_NUMBER"
                        If mdvData.Item(i).Item(j) <> VNumber Then
                            blnRowMatched = False
                        End If
                    Case "CONTRA_AMOUNT_HOME"
                        If blnRowMatched = True Then
                            TotalContraAmount += CNullDec(mdvData.Item(i).Item(j))
                        End If
                End Select
            Next
        Next

    End Function

    Private Sub btnExport_Click(sender As System.Object, e As System.EventArgs) Handles btnExport.Click

        ' Three heading lines for the export: title with company number and name, the filter used
        ' by the last search, and the server date and time.
        Dim arrData(2, 0) As String

        arrData(0, 0) = Me.AccessibleDescription & " - " & FMACompany & " " & FMACompanyName
        arrData(1, 0) = mstrFilterSummary
        Dim datServer As Date = ServerDateTime
        arrData(2, 0) = LGS("litOnDateTime", "On %1 %2", TextSuffixes.tsNone, FormatDateTime(datServer, DateFormat.ShortDate), FormatDateTime(datServer, DateFormat.ShortTime), False, False, Nothing)

        With Me.fgData
            .Redraw = False

            ' The grid's alternate-row style is cleared before export; redraw is suspended
            ' meanwhile and turned back on afterwards.
            .Styles.Alternate.Clear()
            ' Declare array fo flex grids that you wanted the data into
            Dim vfGrid() As C1.Win.C1FlexGrid.C1FlexGrid = {Me.fgData}
            Try
                Call modExcel.SendFlexGridToExcel(vfGrid, arrData, True, False, False, Nothing, "", "", "", Nothing, True, False, False, False, False, True, False, False, False)
            Finally
                .Redraw = True
            End Try
        End With

    End Sub

    ''' <summary>
    ''' Uses the label caption, which already ends with its colon suffix, followed by the date text,
    ''' so the export heading repeats the on-screen wording.
    ''' </summary>
    Private Sub SetFilterSummary()

        mstrFilterSummary = lblInvDateUpto.Text & " " & tjdatUpToDate.Text

    End Sub

    Private Sub tjdatUpToDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjdatUpToDate.ValueChanged

        ' A cleared date is reset to today, so WhereSQLFromDates nearly always returns a filter.
        ' The sender is used late-bound.
        If sender.ValueIsDbNull = True Then sender.Value = Now.Date

    End Sub

    Private Sub fgData_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgData.GotFocus

        ' While the grid has focus no accept button is offered, so Enter does not rerun the
        ' search; leaving the grid offers Search again.
        RaiseEvent AcceptButton(Nothing)

    End Sub

    Private Sub fgData_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgData.LostFocus

        RaiseEvent AcceptButton(btnRefresh)

    End Sub

    Private Sub ucExpenseAccruals_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        ' Keeps the buttons against the right edge and stretches the grid to the full width and
        ' down to 3 pixels above the bottom, the height of the base line docked there.
        pnlButtons.Left = Me.Width - pnlButtons.Width
        With fgData
            .SetBounds(.Left, .Top, Me.Width, Me.Height - .Top - 3)
        End With

    End Sub

End Class
