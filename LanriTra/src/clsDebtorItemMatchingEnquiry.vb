' Loads every voucher item of one debtor account, open and matched alike, into a DataView and
' turns it into an escape-delimited grid string. InitialiseData must run first: it builds one
' large SQL statement in one of two SQL dialects chosen by gApp.hosttype, filters it to the given
' company and account, stores the resulting view and the account name, and returns the row count.
' GridDisplayString then calls GetDisplayStringFromGrid, which reads that shared view and account
' state to emit a header line, an account line, one line per row and an end marker. The stored
' account number doubles as the initialised flag, so each instance serves one account only.
Imports LanriTra.modAppPublic
Imports LanriTra.modDatabase

''' <summary>
''' Holds the query result and identity of a single account; none of the fields is ever reset, so
''' enquiring on another account needs a fresh instance.
''' </summary>
Class clsDebtorItemMatchingEnquiry

    ' Public Functions/Subs.
    ' ======================
    '
    ' InitialiseData     : Populate datasets for specified account.
    ' 
    ' Public Properties.
    ' ==================
    '
    ' AccountNo           R        : Usual Property.
    ' CompanyNo           R        : Usual Property.
    ' HasBeenInitialised  R        : Usual Property.
    ' GridDisplayString   R        : Delimited string of the account's items.
    '
    '=====================================================================================================
    Private mdvDataItemsPerAccount As DataView
    ''' <summary>
    ''' Account name read once by InitialiseData and printed on the account line of the grid string;
    ''' it stays Nothing until then.
    ''' </summary>
    Private mstrAccountName As String
    ''' <summary>
    ''' Account number; it stays Nothing until InitialiseData accepts a non-empty account, and
    ''' InitialiseData, HasBeenInitialised and AccountNo all test it to decide whether loading has
    ''' happened.
    ''' </summary>
    Private mstrAccount As String
    ''' <summary>
    ''' Company code as passed to InitialiseData, kept only for CompanyNo; the query and the name
    ''' lookup use the parameter directly.
    ''' </summary>
    Private mstrCompany As String

    ''' <summary>
    ''' Every marker below starts with this escape character, which sets the markers apart from the
    ''' column text written between them.
    ''' </summary>
    Private Const ESCchr As String = Chr(27)
    ''' <summary>
    ''' Opens each column of a line; a line of n columns carries n of these, and an empty column is
    ''' just this marker with nothing after it.
    ''' </summary>
    Private Const ColStart As String = ESCchr & "|"
    ''' <summary>
    ''' Wraps each header caption on both sides; data columns are written without it.
    ''' </summary>
    Private Const ColTextStartEnd As String = ESCchr & """"
    ''' <summary>
    ''' Closes every line of the string: the header, the account line, each data row and the final
    ''' grid record.
    ''' </summary>
    Private Const DataLineEnd As String = ESCchr & "&cc"
    ''' <summary>
    ''' Line-start markers: this one opens the column header line, the next one the single account
    ''' line, and the one after it every data row.
    ''' </summary>
    Private Const HeaderStart As String = ESCchr & "&tjG1A"
    Private Const ExportHeaderStart As String = ESCchr & "&tjG1H"
    Private Const DataLineStart As String = ESCchr & "&tjG1B"
    Private Const FooterStart As String = ESCchr & "&tjG1C"
    ''' <summary>
    ''' Written once after the last data row, followed by DataLineEnd, to close the grid.
    ''' </summary>
    Private Const GridEnd As String = ESCchr & "&tjG1Z"

    ''' <summary>
    ''' Loads the account's items and returns how many rows the view holds, or -1 when the instance
    ''' already holds an account or AccountNo is empty. The already-loaded test comes first, so a
    ''' second call returns -1 even with a valid account and leaves the first data untouched. A
    ''' return of 0 means the query ran but found no items, which callers can tell apart from -1.
    ''' Both parameters are ByRef, but neither is changed.
    ''' </summary>
    Public Overloads Function InitialiseData(ByRef AccountNo As String, ByRef FMACompany As String) As Long

        ' Populate datasets for specified account.
        ' ========================================
        Dim lngReportCount As Long
        ' Built piece by piece: an inner union of three item sources (ORI), grouped into one row
        ' per voucher (VOU), then joined to lookup views and filtered to one company and account.
        Dim pstrSQL As String = ""

        ' Come out if already been initialised.
        ' =====================================
        If Not mstrAccount Is Nothing Then Return (-1)

        ' Validate passed parameters.
        ' ===========================
        If AccountNo.Length = 0 Then Return (-1)

        ' Set internal account var.
        ' =========================
        mstrAccount = AccountNo
        ' Both values are stored before the query runs, so if the query throws, the instance still
        ' counts as initialised and a retry returns -1.
        mstrCompany = FMACompany

        ' Get datasets.
        ' =============
        If gApp.hosttype = HostTypes.HOST_WINDOWS Then
            ' This branch builds the statement with CASE, CONVERT and SUBSTRING; the other branch
            ' produces the same columns with DECODE, SUBSTR, TRANSLATE and TO_DATE. Both feed the
            ' column names read by GetDisplayStringFromGrid, so a change to one branch has to be
            ' mirrored in the other.
            pstrSQL = "SELECT VOU.COMPANY, VOU.ACCOUNT, VOU.VOUCHER_GROUP, VOU.VOUCHER_NUMBER, VOU.SERIAL_VOU_NO, "
            pstrSQL = pstrSQL & "VOU.VOUCHER_DATE, VOU.BOOK_DATE, VOU.DUE_DATE, VOU.DISC_DATE, "
            ' Home-currency items (code '00') get a blank symbol; other items take the symbol from
            ' the T55 join, or NULL when no T55 row matches.
            pstrSQL = pstrSQL & "CASE VOU.CURRENCY_CODE WHEN '00' THEN '  ' ELSE T55.T55_SYMBOL END AS CURRENCY, "
            ' Amounts are stored as whole numbers: home-currency values are divided by 10 to the
            ' power of the company's decimal places from T90, and every other currency by 100. For
            ' example, a stored 12345 with 2 decimal places gives 123.45, and with 3 decimal
            ' places gives 12.345.
            pstrSQL = pstrSQL & "CONVERT(DECIMAL,VOU.ORIGINAL_AMOUNT) / CASE VOU.CURRENCY_CODE WHEN '00' THEN POWER(10,T90.T90_NO_DEC_PLACES) ELSE 100 END ORIGINAL_AMOUNT, "
            pstrSQL = pstrSQL & "CONVERT(DECIMAL,VOU.OPEN_AMOUNT) / CASE VOU.CURRENCY_CODE WHEN '00' THEN POWER(10,T90.T90_NO_DEC_PLACES) ELSE 100 END OPEN_AMOUNT, "
            pstrSQL = pstrSQL & "CONVERT(DECIMAL,VOU.MATCHED_AMOUNT) / CASE VOU.CURRENCY_CODE WHEN '00' THEN POWER(10,T90.T90_NO_DEC_PLACES) ELSE 100 END MATCHED_AMOUNT, "
            ' PART_MATCH_DATE_DISPLAY and MATCHES_DISPLAY are non-null only when the voucher has
            ' at least one match row and at least one still-open row, that is, when it is
            ' part-matched; a fully matched or untouched voucher shows blanks in those grid
            ' columns.
            pstrSQL = pstrSQL & "CASE MATCHES WHEN 0 THEN NULL ELSE CASE STILL_OPEN WHEN 0 THEN NULL ELSE "
            pstrSQL = pstrSQL & "CASE VOU.MATCHES WHEN 0 THEN NULL ELSE VOU.PART_MATCH_DATE "
            pstrSQL = pstrSQL & "END END END PART_MATCH_DATE_DISPLAY, CASE MATCHES WHEN 0 THEN NULL "
            pstrSQL = pstrSQL & "ELSE CASE STILL_OPEN WHEN 0 THEN NULL ELSE MATCHES END END MATCHES_DISPLAY, "
            pstrSQL = pstrSQL & "VOU.TEXT, VOU.REFERENCE, PROG.PROGRAM AS VG_PROGRAM, T71_USAGE_CODE AS VG_USAGE_CODE, VOU.PART_MATCH_DATE AS PART_MATCH_DATE, "
            pstrSQL = pstrSQL & "VOU.MATCH_VOUCHER_DATE AS MATCH_VOUCHER_DATE, MATCHES, STILL_OPEN, REMINDER_NO_DD, REMINDER_DEBIT_DATE "
            ' VOU collapses all source rows of one voucher (company, account, group, number,
            ' serial) into one. MAX picks a single value for the dates, currency, text and
            ' reference, while MATCHES and STILL_OPEN become counts of match rows and open rows,
            ' because each source row adds 1 to exactly one of them. For example, one open row and
            ' two match rows give MATCHES 2 and STILL_OPEN 1.
            pstrSQL = pstrSQL & "FROM (SELECT COMPANY, ACCOUNT, VOUCHER_GROUP, VOUCHER_NUMBER, SERIAL_VOU_NO, MAX(VOUCHER_DATE) VOUCHER_DATE,"
            pstrSQL = pstrSQL & " MAX(BOOK_DATE) BOOK_DATE, MAX(DUE_DATE) DUE_DATE, MAX(DISC_DATE) DISC_DATE, MAX(CURRENCY_CODE) CURRENCY_CODE,"
            ' With no match rows, the original amount is the open amount; otherwise it is the
            ' summed original amounts of the match rows, and the matched amount is that minus the
            ' open amount. For example, an open row of 400 plus a match row with original 1000
            ' gives ORIGINAL 1000, OPEN 400 and MATCHED 600; a lone open row of 500 gives 500, 500
            ' and 0.
            pstrSQL = pstrSQL & " SUM(OPEN_AMOUNT) OPEN_AMOUNT, CASE SUM(MATCHES) WHEN 0 THEN SUM(OPEN_AMOUNT) ELSE SUM(ORIGINAL_AMOUNT) END ORIGINAL_AMOUNT, "
            pstrSQL = pstrSQL & "CASE SUM(MATCHES) WHEN 0 THEN SUM(OPEN_AMOUNT) ELSE SUM(ORIGINAL_AMOUNT) END - SUM(OPEN_AMOUNT) MATCHED_AMOUNT, "
            ' MAX over PART_MATCH_DATE and MATCH_VOUCHER_DATE lets a date from a match row win
            ' over the fixed placeholder date set on open-item rows whenever it is later than that
            ' placeholder.
            pstrSQL = pstrSQL & "MAX(PART_MATCH_DATE) PART_MATCH_DATE, MAX(MATCH_VOUCHER_DATE) AS MATCH_VOUCHER_DATE, MAX(TEXT) TEXT, MAX(REFERENCE) REFERENCE, SUM(MATCHES) AS MATCHES, SUM(STILL_OPEN) AS STILL_OPEN, MAX(REMINDER_NO_DD) "
            pstrSQL = pstrSQL & "REMINDER_NO_DD, MAX(REMINDER_DEBIT_DATE) AS REMINDER_DEBIT_DATE FROM "

            ' unmatched items.
            ' ================
            pstrSQL = pstrSQL & "( SELECT SUBSTRING(G01_DBKEY,1,3) AS COMPANY, SUBSTRING(G01_DBKEY,4,7) AS ACCOUNT, "
            pstrSQL = pstrSQL & "SUBSTRING(G04_DBKEY,11,2) AS VOUCHER_GROUP, SUBSTRING(G04_DBKEY,13,6) AS VOUCHER_NUMBER, SERIAL_VOU_NO, "
            ' Dates are held as six characters. A letter A to E in the first position stands for
            ' the first three digits of the year (A gives '200', B '201', and so on up to E '204')
            ' and is followed by the remaining five characters, while any other first character
            ' gets '19' put in front of the whole value. Either way, CONVERT receives an
            ' eight-digit year-month-day string.
            pstrSQL = pstrSQL & "CONVERT(DATETIME, CASE SUBSTRING(VOUCHER_DATE, 1, 1) WHEN 'A' THEN '200' + SUBSTRING(VOUCHER_DATE, 2, 5) "
            pstrSQL = pstrSQL & "WHEN 'B' THEN '201' + SUBSTRING(VOUCHER_DATE, 2, 5) WHEN 'C' THEN '202' + SUBSTRING(VOUCHER_DATE, 2, 5) "
            pstrSQL = pstrSQL & "WHEN 'D' THEN '203' + SUBSTRING(VOUCHER_DATE, 2, 5) WHEN 'E' THEN '204' + SUBSTRING(VOUCHER_DATE, 2, 5) ELSE '19' + VOUCHER_DATE "
            pstrSQL = pstrSQL & "END) AS VOUCHER_DATE, "
            pstrSQL = pstrSQL & "CONVERT(DATETIME, CASE SUBSTRING(BOOK_DATE, 1, 1) WHEN 'A' THEN '200' + SUBSTRING(BOOK_DATE, 2, 5) "
            pstrSQL = pstrSQL & "WHEN 'B' THEN '201' + SUBSTRING(BOOK_DATE, 2, 5) WHEN 'C' THEN '202' + SUBSTRING(BOOK_DATE, 2, 5) "
            pstrSQL = pstrSQL & "WHEN 'D' THEN '203' + SUBSTRING(BOOK_DATE, 2, 5) WHEN 'E' THEN '204' + SUBSTRING(BOOK_DATE, 2, 5) ELSE '19' + BOOK_DATE "
            pstrSQL = pstrSQL & "END) AS BOOK_DATE, "
            ' A due date of all zeros becomes NULL rather than a converted date; the same all-zero
            ' test guards the discount and reminder dates.
            pstrSQL = pstrSQL & "CONVERT(DATETIME, CASE SUBSTRING(G04_DATA_1,19,6) WHEN '000000' THEN NULL ELSE CASE SUBSTRING(G04_DATA_1, 19, 1) WHEN 'A' THEN '200' + SUBSTRING(G04_DATA_1, 20, 5) "
            pstrSQL = pstrSQL & "WHEN 'B' THEN '201' + SUBSTRING(G04_DATA_1, 20, 5) WHEN 'C' THEN '202' + SUBSTRING(G04_DATA_1, 20, 5) "
            pstrSQL = pstrSQL & "WHEN 'D' THEN '203' + SUBSTRING(G04_DATA_1, 20, 5) WHEN 'E' THEN '204' + SUBSTRING(G04_DATA_1, 20, 5) "
            pstrSQL = pstrSQL & "ELSE '19' + SUBSTRING(G04_DATA_1,19,6) END END) AS DUE_DATE, "
            pstrSQL = pstrSQL & "CONVERT(DATETIME, CASE OPEN_DISC_DATE WHEN '000000' THEN NULL ELSE CASE SUBSTRING(OPEN_DISC_DATE, 1, 1) WHEN 'A' THEN '200' + SUBSTRING(OPEN_DISC_DATE, 2, 5) "
            pstrSQL = pstrSQL & "WHEN 'B' THEN '201' + SUBSTRING(OPEN_DISC_DATE, 2, 5) WHEN 'C' THEN '202' + SUBSTRING(OPEN_DISC_DATE, 2, 5) "
            pstrSQL = pstrSQL & "WHEN 'D' THEN '203' + SUBSTRING(OPEN_DISC_DATE, 2, 5) WHEN 'E' THEN '204' + SUBSTRING(OPEN_DISC_DATE, 2, 5) "
            pstrSQL = pstrSQL & "ELSE '19' + OPEN_DISC_DATE END END) AS DISC_DATE, CURRENCY_CODE, "
            ' Takes the home-currency open amount for code '00' and the foreign-currency open
            ' amount otherwise; the outer query then applies the matching divisor.
            pstrSQL = pstrSQL & "CASE CURRENCY_CODE WHEN '00' THEN OPEN_AMOUNT ELSE OPEN_AMOUNT_CURR END AS OPEN_AMOUNT, "
            ' Open-item rows carry ORIGINAL_AMOUNT 0 and a fixed placeholder for both match dates,
            ' so they add nothing to the summed original and give way to later match dates under
            ' MAX.
            pstrSQL = pstrSQL & "0 AS ORIGINAL_AMOUNT, CONVERT(DATETIME,'19700101') AS PART_MATCH_DATE, "
            pstrSQL = pstrSQL & "CONVERT(DATETIME,'19700101') AS MATCH_VOUCHER_DATE, "
            ' MATCHES 0 and STILL_OPEN 1 mark this row as an open item when VOU sums them; TEXT is
            ' the first 12 characters of G04_DATA_1, and REFERENCE is a single space.
            pstrSQL = pstrSQL & "'G' AS MATCH_FLAG_L, SUBSTRING(G04_DATA_1,1,12) AS TEXT, ' ' AS REFERENCE, 0 AS MATCHES, 1 AS STILL_OPEN, "
            ' The reminder code keeps 'E' as it is, turns '9' into 'N', and passes every other
            ' character through unchanged.
            pstrSQL = pstrSQL & "CASE SUBSTRING(G04_DATA_1,25,1) WHEN 'E' THEN 'E' WHEN '9' THEN 'N' ELSE SUBSTRING(G04_DATA_1,25,1) END AS "
            pstrSQL = pstrSQL & "REMINDER_NO_DD, CONVERT(DATETIME, CASE SUBSTRING(G04_DATA_1,26,6) "
            pstrSQL = pstrSQL & "WHEN '000000' "
            pstrSQL = pstrSQL & "THEN NULL "
            pstrSQL = pstrSQL & "ELSE CASE SUBSTRING(G04_DATA_1, 26, 1) WHEN 'A' THEN '200' + SUBSTRING(G04_DATA_1, 27, 5) "
            pstrSQL = pstrSQL & "WHEN 'B' THEN '201' + SUBSTRING(G04_DATA_1, 27, 5) WHEN 'C' THEN '202' + SUBSTRING(G04_DATA_1, 27, 5) "
            pstrSQL = pstrSQL & "WHEN 'D' THEN '203' + SUBSTRING(G04_DATA_1, 27, 5) WHEN 'E' THEN '204' + SUBSTRING(G04_DATA_1, 27, 5) "
            pstrSQL = pstrSQL & "ELSE '19' + SUBSTRING(G04_DATA_1,26,6) END END) AS REMINDER_DEBIT_DATE "
            ' Only the record-type filter is applied here; company and account are filtered after
            ' grouping, in the outer WHERE.
            pstrSQL = pstrSQL & "FROM EUROBS.ESPG04D WHERE G04_RECORD_TYPE != '99' AND G04_RECORD_TYPE != '98' "

            ' reduced items.
            ' ===============
            pstrSQL = pstrSQL & "UNION ALL "
            pstrSQL = pstrSQL & "SELECT SUBSTRING(G01_DBKEY,1,3) AS COMPANY, SUBSTRING(G01_DBKEY,4,7) AS ACCOUNT, VOUCHER_GROUP_L AS VOUCHER_GROUP, "
            pstrSQL = pstrSQL & "VOUCHER_NUMBER_L AS VOUCHER_NUMBER, SERIAL_VOU_NO_L AS SERIAL_VOU_NO, "
            pstrSQL = pstrSQL & "CONVERT(DATETIME, CASE SUBSTRING(VOUCHER_DATE_L, 1, 1) WHEN 'A' THEN '200' + SUBSTRING(VOUCHER_DATE_L, 2, 5) "
            pstrSQL = pstrSQL & "WHEN 'B' THEN '201' + SUBSTRING(VOUCHER_DATE_L, 2, 5) WHEN 'C' THEN '202' + SUBSTRING(VOUCHER_DATE_L, 2, 5) "
            pstrSQL = pstrSQL & "WHEN 'D' THEN '203' + SUBSTRING(VOUCHER_DATE_L, 2, 5) WHEN 'E' THEN '204' + SUBSTRING(VOUCHER_DATE_L, 2, 5) "
            pstrSQL = pstrSQL & "ELSE '19' + VOUCHER_DATE_L END) AS VOUCHER_DATE, "
            pstrSQL = pstrSQL & "CONVERT(DATETIME, CASE SUBSTRING(BOOK_DATE_L, 1, 1) WHEN 'A' THEN '200' + SUBSTRING(BOOK_DATE_L, 2, 5) "
            pstrSQL = pstrSQL & "WHEN 'B' THEN '201' + SUBSTRING(BOOK_DATE_L, 2, 5) WHEN 'C' THEN '202' + SUBSTRING(BOOK_DATE_L, 2, 5) "
            pstrSQL = pstrSQL & "WHEN 'D' THEN '203' + SUBSTRING(BOOK_DATE_L, 2, 5) WHEN 'E' THEN '204' + SUBSTRING(BOOK_DATE_L, 2, 5) ELSE '19' + BOOK_DATE_L "
            pstrSQL = pstrSQL & "END) AS BOOK_DATE, "
            ' Due and discount dates of the left side, with all zeros turned into NULL; each is
            ' built in its own variable and then appended.
            Dim due_date_expr As String = "CONVERT(DATETIME, CASE DUE_DATE_L WHEN '000000' THEN NULL ELSE CASE SUBSTRING(DUE_DATE_L, 1, 1) WHEN 'A' THEN '200' + SUBSTRING(DUE_DATE_L, 2, 5) " _
                                        & "WHEN 'B' THEN '201' + SUBSTRING(DUE_DATE_L, 2, 5) WHEN 'C' THEN '202' + SUBSTRING(DUE_DATE_L, 2, 5) " _
                                        & "WHEN 'D' THEN '203' + SUBSTRING(DUE_DATE_L, 2, 5) WHEN 'E' THEN '204' + SUBSTRING(DUE_DATE_L, 2, 5) " _
                                        & "ELSE '19' + DUE_DATE_L END END) AS DUE_DATE, "
            pstrSQL = pstrSQL & due_date_expr
            Dim disc_date_expr As String = "CONVERT(DATETIME, CASE DISC_DATE_L WHEN '000000' THEN NULL ELSE CASE SUBSTRING(DISC_DATE_L, 1, 1) WHEN 'A' THEN '200' + SUBSTRING(DISC_DATE_L, 2, 5) " _
                                        & "WHEN 'B' THEN '201' + SUBSTRING(DISC_DATE_L, 2, 5) WHEN 'C' THEN '202' + SUBSTRING(DISC_DATE_L, 2, 5) " _
                                        & "WHEN 'D' THEN '203' + SUBSTRING(DISC_DATE_L, 2, 5) WHEN 'E' THEN '204' + SUBSTRING(DISC_DATE_L, 2, 5) " _
                                        & "ELSE '19' + DISC_DATE_L END END) AS DISC_DATE, "
            pstrSQL = pstrSQL & disc_date_expr
            ' Match rows carry OPEN_AMOUNT 0, so a voucher's open amount comes only from its
            ' ESPG04D rows.
            pstrSQL = pstrSQL & "CURRENCY_CODE_L AS CURRENCY_CODE, 0 AS OPEN_AMOUNT, "
            ' The left side's amount counts as an original amount only when its match flag is 'O'
            ' or 'F'; any other flag gives 0, so such a match row adds to MATCHES without adding
            ' to the original amount.
            pstrSQL = pstrSQL & "CASE MATCH_FLAG_L WHEN 'O' THEN CASE CURRENCY_CODE_L WHEN '00' THEN OPEN_AMOUNT_L ELSE OPEN_AMT_CURR_L END "
            pstrSQL = pstrSQL & "WHEN 'F' THEN CASE CURRENCY_CODE_L WHEN '00' THEN OPEN_AMOUNT_L ELSE OPEN_AMT_CURR_L END ELSE 0 END AS ORIGINAL_AMOUNT, "
            ' The MPH match date becomes PART_MATCH_DATE, using the same letter-prefix conversion
            ' as the other dates.
            pstrSQL = pstrSQL & "	CONVERT(DATETIME, CASE SUBSTRING(MPH_MATCH_DATE, 1, 1) WHEN 'A' THEN '200' + SUBSTRING(MPH_MATCH_DATE, 2, 5) "
            pstrSQL = pstrSQL & "WHEN 'B' THEN '201' + SUBSTRING(MPH_MATCH_DATE, 2, 5) WHEN 'C' THEN '202' + SUBSTRING(MPH_MATCH_DATE, 2, 5) "
            pstrSQL = pstrSQL & "WHEN 'D' THEN '203' + SUBSTRING(MPH_MATCH_DATE, 2, 5) WHEN 'E' THEN '204' + SUBSTRING(MPH_MATCH_DATE, 2, 5) "
            pstrSQL = pstrSQL & "ELSE '19' + MPH_MATCH_DATE END) AS PART_MATCH_DATE, "
            pstrSQL = pstrSQL & "CONVERT(DATETIME, CASE SUBSTRING(VOUCHER_DATE_R, 1, 1) WHEN 'A' THEN '200' + SUBSTRING(VOUCHER_DATE_R, 2, 5) "
            pstrSQL = pstrSQL & "WHEN 'B' THEN '201' + SUBSTRING(VOUCHER_DATE_R, 2, 5) WHEN 'C' THEN '202' + SUBSTRING(VOUCHER_DATE_R, 2, 5) "
            pstrSQL = pstrSQL & "WHEN 'D' THEN '203' + SUBSTRING(VOUCHER_DATE_R, 2, 5) WHEN 'E' THEN '204' + SUBSTRING(VOUCHER_DATE_R, 2, 5) "
            pstrSQL = pstrSQL & "ELSE '19' + VOUCHER_DATE_R END) AS MATCH_VOUCHER_DATE, "
            ' MATCHES 1 and STILL_OPEN 0 mark a match row; the reminder columns are blank here, so
            ' a voucher's reminder comes only from its open-item row through MAX.
            pstrSQL = pstrSQL & "MATCH_FLAG_L, TEXT_L AS TEXT, REFERENCE_L AS REFERENCE, 1 AS MATCHES, 0 AS STILL_OPEN, ' ' AS REMINDER_NO_DD, "
            pstrSQL = pstrSQL & "CONVERT(DATETIME, NULL) AS REMINDER_DEBIT_DATE FROM EUROBS.MPH WHERE MATCH_AMOUNT <> 0 "
            ' reduced matched items (RE ALSO USING REDUCED INVOICE 'DUE_DATE' 'DISC_DATE' etc. columns.)
            ' ===========================================================================================
            pstrSQL = pstrSQL & "UNION ALL "
            pstrSQL = pstrSQL & "SELECT SUBSTRING(G01_DBKEY,1,3) AS COMPANY, SUBSTRING(G01_DBKEY,4,7) AS ACCOUNT, VOUCHER_GROUP_R AS VOUCHER_GROUP, "
            pstrSQL = pstrSQL & "VOUCHER_NUMBER_R AS VOUCHER_NUMBER, SERIAL_VOU_NO_R AS SERIAL_VOU_NO, "
            pstrSQL = pstrSQL & "CONVERT(DATETIME, CASE SUBSTRING(VOUCHER_DATE_R, 1, 1) WHEN 'A' THEN '200' + SUBSTRING(VOUCHER_DATE_R, 2, 5) "
            pstrSQL = pstrSQL & "WHEN 'B' THEN '201' + SUBSTRING(VOUCHER_DATE_R, 2, 5) WHEN 'C' THEN '202' + SUBSTRING(VOUCHER_DATE_R, 2, 5) "
            pstrSQL = pstrSQL & "WHEN 'D' THEN '203' + SUBSTRING(VOUCHER_DATE_R, 2, 5) WHEN 'E' THEN '204' + SUBSTRING(VOUCHER_DATE_R, 2, 5) "
            pstrSQL = pstrSQL & "ELSE '19' + VOUCHER_DATE_R END) AS VOUCHER_DATE, "
            pstrSQL = pstrSQL & "CONVERT(DATETIME, CASE SUBSTRING(BOOK_DATE_R, 1, 1) WHEN 'A' THEN '200' + SUBSTRING(BOOK_DATE_R, 2, 5) "
            pstrSQL = pstrSQL & "WHEN 'B' THEN '201' + SUBSTRING(BOOK_DATE_R, 2, 5) WHEN 'C' THEN '202' + SUBSTRING(BOOK_DATE_R, 2, 5) "
            pstrSQL = pstrSQL & "WHEN 'D' THEN '203' + SUBSTRING(BOOK_DATE_R, 2, 5) WHEN 'E' THEN '204' + SUBSTRING(BOOK_DATE_R, 2, 5) "
            pstrSQL = pstrSQL & "ELSE '19' + BOOK_DATE_R END) AS BOOK_DATE, "
            ' Unlike on the left side, the right side's due and discount dates are also NULL when
            ' they are all nines, not only when they are all zeros.
            Dim due_date_regresss_expr As String = "CONVERT(DATETIME, CASE DUE_DATE_R WHEN '000000' THEN NULL WHEN '999999' THEN NULL ELSE CASE SUBSTRING(DUE_DATE_R, 1, 1) WHEN 'A' THEN '200' + SUBSTRING(DUE_DATE_R, 2, 5) " _
                                                    & "WHEN 'B' THEN '201' + SUBSTRING(DUE_DATE_R, 2, 5) WHEN 'C' THEN '202' + SUBSTRING(DUE_DATE_R, 2, 5) " _
                                                    & "WHEN 'D' THEN '203' + SUBSTRING(DUE_DATE_R, 2, 5) WHEN 'E' THEN '204' + SUBSTRING(DUE_DATE_R, 2, 5) " _
                                                    & "ELSE '19' + DUE_DATE_R END END) AS DUE_DATE, "
            Dim disc_date_regresss_expr As String = "CONVERT(DATETIME, CASE DISC_DATE_R WHEN '000000' THEN NULL WHEN '999999' THEN NULL ELSE CASE SUBSTRING(DISC_DATE_R, 1, 1) WHEN 'A' THEN '200' + SUBSTRING(DISC_DATE_R, 2, 5) " _
                                                    & "WHEN 'B' THEN '201' + SUBSTRING(DISC_DATE_R, 2, 5) WHEN 'C' THEN '202' + SUBSTRING(DISC_DATE_R, 2, 5) " _
                                                    & "WHEN 'D' THEN '203' + SUBSTRING(DISC_DATE_R, 2, 5) WHEN 'E' THEN '204' + SUBSTRING(DISC_DATE_R, 2, 5) " _
                                                    & "ELSE '19' + DISC_DATE_R END END) AS DISC_DATE, "
            pstrSQL = pstrSQL & due_date_regresss_expr
            pstrSQL = pstrSQL & disc_date_regresss_expr
            pstrSQL = pstrSQL & "CURRENCY_CODE_R AS CURRENCY_CODE, 0 AS OPEN_AMOUNT, "
            pstrSQL = pstrSQL & "CASE MATCH_FLAG_R WHEN 'O' THEN CASE CURRENCY_CODE_R WHEN '00' THEN OPEN_AMOUNT_R ELSE OPEN_AMT_CURR_R END "
            pstrSQL = pstrSQL & "WHEN 'F' THEN CASE CURRENCY_CODE_R WHEN '00' THEN OPEN_AMOUNT_R ELSE OPEN_AMT_CURR_R END ELSE 0 END AS ORIGINAL_AMOUNT, "
            pstrSQL = pstrSQL & "	CONVERT(DATETIME, CASE SUBSTRING(MPH_MATCH_DATE, 1, 1) WHEN 'A' THEN '200' + SUBSTRING(MPH_MATCH_DATE, 2, 5) "
            pstrSQL = pstrSQL & "WHEN 'B' THEN '201' + SUBSTRING(MPH_MATCH_DATE, 2, 5) WHEN 'C' THEN '202' + SUBSTRING(MPH_MATCH_DATE, 2, 5) "
            pstrSQL = pstrSQL & "WHEN 'D' THEN '203' + SUBSTRING(MPH_MATCH_DATE, 2, 5) WHEN 'E' THEN '204' + SUBSTRING(MPH_MATCH_DATE, 2, 5) "
            pstrSQL = pstrSQL & "ELSE '19' + MPH_MATCH_DATE END) AS PART_MATCH_DATE, "
            pstrSQL = pstrSQL & "CONVERT(DATETIME, CASE SUBSTRING(VOUCHER_DATE_L, 1, 1) WHEN 'A' THEN '200' + SUBSTRING(VOUCHER_DATE_L, 2, 5) "
            pstrSQL = pstrSQL & "WHEN 'B' THEN '201' + SUBSTRING(VOUCHER_DATE_L, 2, 5) WHEN 'C' THEN '202' + SUBSTRING(VOUCHER_DATE_L, 2, 5) "
            pstrSQL = pstrSQL & "WHEN 'D' THEN '203' + SUBSTRING(VOUCHER_DATE_L, 2, 5) WHEN 'E' THEN '204' + SUBSTRING(VOUCHER_DATE_L, 2, 5) "
            pstrSQL = pstrSQL & "ELSE '19' + VOUCHER_DATE_L END) AS MATCH_VOUCHER_DATE, "
            pstrSQL = pstrSQL & "MATCH_FLAG_R, TEXT_R AS TEXT, REFERENCE_R AS REFERENCE, 1 AS MATCHES, 0 AS STILL_OPEN, ' ' AS REMINDER_NO_DD, "
            ' ORI is closed here; the outer query reads it only through the grouped VOU.
            pstrSQL = pstrSQL & "CONVERT(DATETIME, NULL) AS REMINDER_DEBIT_DATE FROM EUROBS.MPH WHERE MATCH_AMOUNT <> 0 ) ORI "

            ' Group by.
            ' =========
            pstrSQL = pstrSQL & "GROUP BY COMPANY, ACCOUNT, VOUCHER_GROUP, VOUCHER_NUMBER, SERIAL_VOU_NO) VOU "
        Else
            ' DECODE/SUBSTR dialect of the same statement; column names and their order have to
            ' stay identical to the CASE/SUBSTRING branch.
            pstrSQL = "SELECT VOU.COMPANY, VOU.ACCOUNT, VOU.VOUCHER_GROUP, VOU.VOUCHER_NUMBER, VOU.SERIAL_VOU_NO, "
            pstrSQL = pstrSQL & "VOU.VOUCHER_DATE, VOU.BOOK_DATE, VOU.DUE_DATE, VOU.DISC_DATE, "
            pstrSQL = pstrSQL & "DECODE(VOU.CURRENCY_CODE,'00','  ', T55.T55_SYMBOL) AS CURRENCY, "
            pstrSQL = pstrSQL & "VOU.ORIGINAL_AMOUNT / DECODE(VOU.CURRENCY_CODE,'00',POWER(10,T90.T90_NO_DEC_PLACES),100) ORIGINAL_AMOUNT, "
            pstrSQL = pstrSQL & "VOU.OPEN_AMOUNT / DECODE(VOU.CURRENCY_CODE,'00',POWER(10,T90.T90_NO_DEC_PLACES),100) OPEN_AMOUNT,"
            pstrSQL = pstrSQL & "VOU.MATCHED_AMOUNT / DECODE(VOU.CURRENCY_CODE,'00',POWER(10,T90.T90_NO_DEC_PLACES),100) MATCHED_AMOUNT, "
            ' Same part-match rule as the other branch: a date appears only for a voucher that has
            ' match rows and open rows at once.
            pstrSQL = pstrSQL & "DECODE(MATCHES,0,NULL,DECODE(STILL_OPEN,0,NULL,TO_DATE(DECODE(VOU.MATCHES,0,NULL,VOU.PART_MATCH_DATE)))) PART_MATCH_DATE_DISPLAY, "
            pstrSQL = pstrSQL & "DECODE(MATCHES,0,NULL,DECODE(STILL_OPEN,0,NULL,MATCHES)) MATCHES_DISPLAY, "
            pstrSQL = pstrSQL & "VOU.TEXT, VOU.REFERENCE, PROG.PROGRAM AS VG_PROGRAM, T71_USAGE_CODE AS VG_USAGE_CODE, VOU.PART_MATCH_DATE AS PART_MATCH_DATE, "
            pstrSQL = pstrSQL & "VOU.MATCH_VOUCHER_DATE AS MATCH_VOUCHER_DATE, MATCHES, STILL_OPEN, REMINDER_NO_DD, REMINDER_DEBIT_DATE "
            pstrSQL = pstrSQL & "FROM (SELECT COMPANY, ACCOUNT, VOUCHER_GROUP, VOUCHER_NUMBER, SERIAL_VOU_NO, MAX(VOUCHER_DATE) VOUCHER_DATE,"
            pstrSQL = pstrSQL & " MAX(BOOK_DATE) BOOK_DATE, MAX(DUE_DATE) DUE_DATE, MAX(DISC_DATE) DISC_DATE, MAX(CURRENCY_CODE) CURRENCY_CODE,"
            pstrSQL = pstrSQL & " SUM(OPEN_AMOUNT) OPEN_AMOUNT, DECODE(SUM(MATCHES),0,SUM(OPEN_AMOUNT), SUM(ORIGINAL_AMOUNT)) ORIGINAL_AMOUNT, "
            pstrSQL = pstrSQL & "DECODE(SUM(MATCHES),0,SUM(OPEN_AMOUNT), SUM(ORIGINAL_AMOUNT)) - SUM(OPEN_AMOUNT) MATCHED_AMOUNT, "
            pstrSQL = pstrSQL & "MAX(PART_MATCH_DATE) PART_MATCH_DATE, MAX(MATCH_VOUCHER_DATE) MATCH_VOUCHER_DATE, MAX(TEXT) TEXT, MAX(REFERENCE) REFERENCE, SUM(MATCHES) AS MATCHES, SUM(STILL_OPEN) AS STILL_OPEN, MAX(REMINDER_NO_DD) "
            pstrSQL = pstrSQL & "REMINDER_NO_DD, MAX(REMINDER_DEBIT_DATE) AS REMINDER_DEBIT_DATE FROM "

            ' unmatched items.
            ' ================
            pstrSQL = pstrSQL & "(SELECT SUBSTR(G01_DBKEY,1,3) AS COMPANY, SUBSTR(G01_DBKEY,4,7) AS ACCOUNT, "
            pstrSQL = pstrSQL & "SUBSTR(G04_DBKEY,11,2) AS VOUCHER_GROUP, SUBSTR(G04_DBKEY,13,6) AS VOUCHER_NUMBER, SERIAL_VOU_NO, "
            ' TRANSLATE swaps the letters A to E for the digits 0 to 4 before TO_DATE parses the
            ' text with an RR year. This branch therefore leaves the century to the RR rule
            ' instead of spelling out a four-digit year.
            pstrSQL = pstrSQL & "TO_DATE(TRANSLATE(VOUCHER_DATE,'ABCDE','01234'),'RRMMDD') AS VOUCHER_DATE, "
            pstrSQL = pstrSQL & "TO_DATE(TRANSLATE(BOOK_DATE,'ABCDE','01234'),'RRMMDD')   AS BOOK_DATE, "
            ' DECODE turns all-zero due, discount and reminder dates into NULL before TO_DATE sees
            ' them.
            pstrSQL = pstrSQL & "TO_DATE(DECODE(SUBSTR(G04_DATA_1,19,6),'000000',NULL,TRANSLATE(SUBSTR(G04_DATA_1,19,6),'ABCDE','01234')),'RRMMDD') AS DUE_DATE, "
            pstrSQL = pstrSQL & "TO_DATE(DECODE(OPEN_DISC_DATE,'000000',NULL,TRANSLATE(OPEN_DISC_DATE,'ABCDE','01234')),'RRMMDD') AS DISC_DATE, "
            pstrSQL = pstrSQL & "CURRENCY_CODE, DECODE(CURRENCY_CODE, '00', OPEN_AMOUNT, OPEN_AMOUNT_CURR) AS OPEN_AMOUNT, "
            ' Same placeholders as the other branch: no original amount, a fixed date for both
            ' match dates, MATCHES 0 and STILL_OPEN 1.
            pstrSQL = pstrSQL & "0 AS ORIGINAL_AMOUNT, TO_DATE('01011970','DDMMYYYY') AS PART_MATCH_DATE, TO_DATE('01011970','DDMMYYYY') AS MATCH_VOUCHER_DATE, 'G' AS MATCH_FLAG_L, SUBSTR(G04_DATA_1,1,12) AS TEXT, ' ' AS REFERENCE, "
            pstrSQL = pstrSQL & "0 AS MATCHES, 1 AS STILL_OPEN,	"
            ' Same reminder-code mapping as the other branch: 'E' is kept, '9' is shown as 'N',
            ' and anything else is passed through.
            pstrSQL = pstrSQL & "DECODE(SUBSTR(G04_DATA_1,25,1), "
            pstrSQL = pstrSQL & "'E', 'E', "
            pstrSQL = pstrSQL & "'9', 'N', "
            pstrSQL = pstrSQL & "SUBSTR(G04_DATA_1,25,1)) AS REMINDER_NO_DD, "
            pstrSQL = pstrSQL & "TO_DATE((DECODE(SUBSTR(G04_DATA_1,26,6),'000000', NULL,(TRANSLATE(SUBSTR(G04_DATA_1,26,6),'ABCDE','01234')))),'RRMMDD') AS REMINDER_DEBIT_DATE FROM EUROBS.ESPG04D WHERE G04_RECORD_TYPE != '99' AND G04_RECORD_TYPE != '98' "

            ' reduced items.
            ' ===============
            pstrSQL = pstrSQL & "UNION ALL SELECT SUBSTR(G01_DBKEY,1,3) AS COMPANY, SUBSTR(G01_DBKEY,4,7) AS ACCOUNT, VOUCHER_GROUP_L AS VOUCHER_GROUP, "
            pstrSQL = pstrSQL & "VOUCHER_NUMBER_L AS VOUCHER_NUMBER, SERIAL_VOU_NO_L AS SERIAL_VOU_NO, "
            pstrSQL = pstrSQL & "TO_DATE(TRANSLATE(VOUCHER_DATE_L,'ABCDE','01234'),'RRMMDD') AS VOUCHER_DATE, "
            pstrSQL = pstrSQL & "TO_DATE(TRANSLATE(BOOK_DATE_L,'ABCDE','01234'),'RRMMDD') AS BOOK_DATE, "
            pstrSQL = pstrSQL & "TO_DATE(DECODE(DUE_DATE_L,'000000',NULL,TRANSLATE(DUE_DATE_L,'ABCDE','01234')),'RRMMDD') AS DUE_DATE, "
            pstrSQL = pstrSQL & "TO_DATE(DECODE(DISC_DATE_L,'000000',NULL,TRANSLATE(DISC_DATE_L,'ABCDE','01234')),'RRMMDD') AS DISC_DATE, "
            pstrSQL = pstrSQL & "CURRENCY_CODE_L AS CURRENCY_CODE, 0 AS OPEN_AMOUNT, "
            pstrSQL = pstrSQL & "DECODE(MATCH_FLAG_L,'O',DECODE(CURRENCY_CODE_L, '00',OPEN_AMOUNT_L, OPEN_AMT_CURR_L), 'F',DECODE(CURRENCY_CODE_L, '00',OPEN_AMOUNT_L, OPEN_AMT_CURR_L), 0) AS ORIGINAL_AMOUNT, "
            pstrSQL = pstrSQL & "TO_DATE(TRANSLATE(MPH_MATCH_DATE,'ABCDE','01234'),'RRMMDD') AS PART_MATCH_DATE, TO_DATE(TRANSLATE(VOUCHER_DATE_R,'ABCDE','01234'),'RRMMDD') AS MATCH_VOUCHER_DATE, MATCH_FLAG_L, TEXT_L AS TEXT, REFERENCE_L AS REFERENCE, "
            pstrSQL = pstrSQL & "1 AS MATCHES, 0 AS STILL_OPEN, ' ' AS REMINDER_NO_DD, TO_DATE(NULL) AS REMINDER_DEBIT_DATE FROM EUROBS.MPH WHERE MATCH_AMOUNT <> 0 "
            ' reduced matched items (RE ALSO USING REDUCED INVOICE 'DUE_DATE' 'DISC_DATE' etc. columns.)
            ' ===========================================================================================
            pstrSQL = pstrSQL & "UNION ALL "
            ' Right side of the MPH match records; as in the other branch, its due and discount
            ' dates treat all nines as NULL as well as all zeros.
            pstrSQL = pstrSQL & "SELECT SUBSTR(G01_DBKEY,1,3) AS COMPANY, SUBSTR(G01_DBKEY,4,7) AS ACCOUNT, VOUCHER_GROUP_R AS VOUCHER_GROUP, "
            pstrSQL = pstrSQL & "VOUCHER_NUMBER_R AS VOUCHER_NUMBER, SERIAL_VOU_NO_R AS SERIAL_VOU_NO, "
            pstrSQL = pstrSQL & "TO_DATE(TRANSLATE(VOUCHER_DATE_R,'ABCDE','01234'),'RRMMDD') AS VOUCHER_DATE, "
            pstrSQL = pstrSQL & "TO_DATE(TRANSLATE(BOOK_DATE_R,'ABCDE','01234'),'RRMMDD') AS BOOK_DATE, "
            pstrSQL = pstrSQL & "TO_DATE(DECODE(DUE_DATE_R,'000000',NULL,'999999',NULL,TRANSLATE(DUE_DATE_R,'ABCDE','01234')),'RRMMDD') AS DUE_DATE, "
            pstrSQL = pstrSQL & "TO_DATE(DECODE(DISC_DATE_R,'000000',NULL,'999999',NULL,TRANSLATE(DISC_DATE_R,'ABCDE','01234')),'RRMMDD') AS DISC_DATE, "
            pstrSQL = pstrSQL & "CURRENCY_CODE_R AS CURRENCY_CODE, 0 AS OPEN_AMOUNT, "
            pstrSQL = pstrSQL & "DECODE(MATCH_FLAG_R,'O',DECODE(CURRENCY_CODE_R, '00',OPEN_AMOUNT_R, OPEN_AMT_CURR_R), 'F',DECODE(CURRENCY_CODE_R, '00',OPEN_AMOUNT_R, OPEN_AMT_CURR_R), 0) AS ORIGINAL_AMOUNT, "
            pstrSQL = pstrSQL & "TO_DATE(TRANSLATE(MPH_MATCH_DATE,'ABCDE','01234'),'RRMMDD') AS PART_MATCH_DATE, TO_DATE(TRANSLATE(VOUCHER_DATE_L,'ABCDE','01234'),'RRMMDD') AS MATCH_VOUCHER_DATE, MATCH_FLAG_R, TEXT_R AS TEXT, REFERENCE_R AS REFERENCE, "
            pstrSQL = pstrSQL & "1 AS MATCHES, 0 AS STILL_OPEN, ' ' AS REMINDER_NO_DD, TO_DATE(NULL) AS REMINDER_DEBIT_DATE FROM EUROBS.MPH WHERE MATCH_AMOUNT <> 0) ORI "

            ' Group by.
            ' =========
            pstrSQL = pstrSQL & "GROUP BY COMPANY, ACCOUNT, VOUCHER_GROUP, VOUCHER_NUMBER, SERIAL_VOU_NO) VOU "
        End If

        ' Shared by both dialects: T55 supplies the currency symbol, and T71 supplies the voucher
        ' group's usage code and menu key. Both are LEFT JOINs, so a voucher without a lookup row
        ' is kept, with NULLs in those columns.
        pstrSQL = pstrSQL & "LEFT JOIN FMAVIEW.T55_VIEW_ALL_CO T55 ON VOU.COMPANY = T55.T55_CO AND VOU.CURRENCY_CODE = T55.T55_SHORT_CODE "
        pstrSQL = pstrSQL & "LEFT JOIN FMAVIEW.T71_VIEW_ALL_CO T71 ON VOU.COMPANY = T71.T71_CO AND VOU.VOUCHER_GROUP = T71.T71_VOUCHER_GROUP "

        ' Join to get individual company program associated with the voucher group's menu
        ' ================================================================================
        If gApp.hosttype = HostTypes.HOST_WINDOWS Then
            ' PROG maps each company and menu to a program name taken from ESPPAR rows whose key
            ' has '81' at positions 5-6. The first half of the UNION covers companies with no
            ' matching 'T1' row and reads their own rows; the second half covers companies that
            ' have one and reads the rows of the company named in the first three characters of
            ' that T1 row's data. The join to VOU goes through T71's menu key.
            pstrSQL = pstrSQL & "LEFT JOIN (SELECT SUBSTRING(PARDATA.PAR_DBKEY, 2, 3) AS PAR_CO, SUBSTRING(PARDATA.PAR_DBKEY,8,3) MENU, SUBSTRING(PARDATA.PAR_DATA,4,8) PROGRAM "
            pstrSQL = pstrSQL & "FROM EUROBS.ESPPAR PARDATA LEFT JOIN EUROBS.ESPPAR T1 ON SUBSTRING(T1.PAR_DBKEY, 2, 3) = SUBSTRING(PARDATA.PAR_DBKEY, 2, 3) AND SUBSTRING(T1.PAR_DBKEY, 5, 2) = 'T1' AND "
            pstrSQL = pstrSQL & "SUBSTRING(T1.PAR_DBKEY, 9, 2) = SUBSTRING(PARDATA.PAR_DBKEY, 5, 2) WHERE (T1.PAR_DBKEY IS NULL AND SUBSTRING(PARDATA.PAR_DBKEY, 5, 2) = '81') UNION "
            pstrSQL = pstrSQL & "SELECT SUBSTRING(T1.PAR_DBKEY, 2, 3) AS PAR_CO, SUBSTRING(SHARED.PAR_DBKEY, 8, 3) AS MENU, SUBSTRING(SHARED.PAR_DATA,4,8) PROGRAM FROM EUROBS.ESPPAR T1 "
            pstrSQL = pstrSQL & "INNER JOIN EUROBS.ESPPAR SHARED ON SUBSTRING(T1.PAR_DBKEY, 9, 2) = SUBSTRING(SHARED.PAR_DBKEY, 5, 2) AND SUBSTRING(SHARED.PAR_DBKEY, 2, 3) = SUBSTRING(T1.PAR_DATA, 1, 3) "
            pstrSQL = pstrSQL & "WHERE (SUBSTRING(T1.PAR_DBKEY, 5, 2) = 'T1' AND SUBSTRING(SHARED.PAR_DBKEY, 5, 2) ='81')) PROG ON VOU.COMPANY = PROG.PAR_CO AND T71.T71_MENU_KEY = PROG.MENU "
        Else
            ' Same PROG lookup as the other branch, written with SUBSTR.
            pstrSQL = pstrSQL & "LEFT JOIN (SELECT SUBSTR(PARDATA.PAR_DBKEY, 2, 3) AS PAR_CO, SUBSTR(PARDATA.PAR_DBKEY,8,3) MENU, SUBSTR(PARDATA.PAR_DATA,4,8) PROGRAM "
            pstrSQL = pstrSQL & "FROM EUROBS.ESPPAR PARDATA LEFT JOIN EUROBS.ESPPAR T1 ON SUBSTR(T1.PAR_DBKEY, 2, 3) = SUBSTR(PARDATA.PAR_DBKEY, 2, 3) AND SUBSTR(T1.PAR_DBKEY, 5, 2) = 'T1' AND "
            pstrSQL = pstrSQL & "SUBSTR(T1.PAR_DBKEY, 9, 2) = SUBSTR(PARDATA.PAR_DBKEY, 5, 2) WHERE (T1.PAR_DBKEY IS NULL AND SUBSTR(PARDATA.PAR_DBKEY, 5, 2) = '81') UNION "
            pstrSQL = pstrSQL & "SELECT SUBSTR(T1.PAR_DBKEY, 2, 3) AS PAR_CO, SUBSTR(SHARED.PAR_DBKEY, 8, 3) AS MENU, SUBSTR(SHARED.PAR_DATA,4,8) PROGRAM FROM EUROBS.ESPPAR T1 "
            pstrSQL = pstrSQL & "INNER JOIN EUROBS.ESPPAR SHARED ON SUBSTR(T1.PAR_DBKEY, 9, 2) = SUBSTR(SHARED.PAR_DBKEY, 5, 2) AND SUBSTR(SHARED.PAR_DBKEY, 2, 3) = SUBSTR(T1.PAR_DATA, 1, 3) "
            pstrSQL = pstrSQL & "WHERE     (SUBSTR(T1.PAR_DBKEY, 5, 2) = 'T1' AND SUBSTR(SHARED.PAR_DBKEY, 5, 2) ='81')) PROG ON VOU.COMPANY = PROG.PAR_CO AND T71.T71_MENU_KEY = PROG.MENU "
        End If

        ' T90 gives the company's number of decimal places, which is used to scale home-currency
        ' amounts.
        pstrSQL = pstrSQL & "LEFT JOIN FMAVIEW.T90_VIEW T90 ON VOU.COMPANY = T90.T90_CO "
        ' Vouchers whose original, open and matched amounts are all zero are dropped. Company and
        ' account go into the SQL as text with every single quote doubled, which keeps each value
        ' inside its string literal.
        pstrSQL = pstrSQL & "WHERE (ORIGINAL_AMOUNT <> 0 OR OPEN_AMOUNT <> 0 OR MATCHED_AMOUNT <> 0) AND COMPANY = '" & Replace(FMACompany, "'", "''") & "' AND ACCOUNT = '" & Replace(mstrAccount, "'", "''") & "' "
        ' Newest vouchers come first, then rows are ordered by group and number; the grid rows
        ' follow this order.
        pstrSQL = pstrSQL & "ORDER BY VOU.VOUCHER_DATE desc,VOU.VOUCHER_GROUP,VOU.VOUCHER_NUMBER"
        ' The view is kept for GetDisplayStringFromGrid, which walks it row by row; its Count
        ' becomes the return value.
        mdvDataItemsPerAccount = GetView(pstrSQL, False)

        ' Get some important one-off related-account fields.
        ' ==================================================
        mstrAccountName = modDatabase.GetField("SELECT ACCOUNT_NAME FROM EUROBS.ESPG01 WHERE G01_DBKEY LIKE '" & Replace(FMACompany, "'", "''") & Replace(mstrAccount, "'", "''") & "%'", False)

        ' Set and return success.
        ' ======================
        lngReportCount = mdvDataItemsPerAccount.Count

        ' Return count.
        ' =============
        Return (lngReportCount)

    End Function

    ''' <summary>
    ''' Builds the complete grid string from the loaded view: a localised header line, one account
    ''' line, one line per view row and a closing GridEnd record. It reads mstrAccount,
    ''' mstrAccountName and mdvDataItemsPerAccount, so it works only after a successful
    ''' InitialiseData, and it builds the whole string again on every call. Each data row carries as
    ''' many ColStart markers as the header has columns, with the voucher id placed in one of the
    ''' four type columns according to its voucher group's program and usage code.
    ''' </summary>
    Private Function GetDisplayStringFromGrid() As String

        ' Return a delimited string of records in the items grid.
        ' =======================================================
        Dim strReportDataString As String

        ' 'Default header line.
        ' =====================
        strReportDataString = _
        HeaderStart & _
        ColStart & "T9+" & ColTextStartEnd & LGS("litInvoice", "Invoice") & ColTextStartEnd & _
        ColStart & "T9+" & ColTextStartEnd & LGS("litCreditNote", "Credit Note") & ColTextStartEnd & _
        ColStart & "T9+" & ColTextStartEnd & LGS("litPayment", "Payment") & ColTextStartEnd & _
        ColStart & "T9+" & ColTextStartEnd & LGS("litOther", "Other") & ColTextStartEnd & _
        ColStart & "DE6+" & ColTextStartEnd & LGS("litVoucherDateSplit", "Voucher%1Date", , vbCr) & ColTextStartEnd & _
        ColStart & "DE6+" & ColTextStartEnd & LGS("litBookDateSplit", "Book%1Date", , vbCr) & ColTextStartEnd & _
        ColStart & "DE6+" & ColTextStartEnd & LGS("litDueDateSplit", "Due%1Date", , vbCr) & ColTextStartEnd & _
        ColStart & "DE6+" & ColTextStartEnd & LGS("litDiscDateSplit", "Disc%1Date", , vbCr) & ColTextStartEnd & _
        ColStart & "T3+" & ColTextStartEnd & LGS("litCurrency", "Currency") & ColTextStartEnd & _
        ColStart & "A112+" & ColTextStartEnd & LGS("litAmountDebitAbbreviated", "Amount dr") & ColTextStartEnd & _
        ColStart & "A112+" & ColTextStartEnd & LGS("litAmountCreditAbbreviated", "Amount cr") & ColTextStartEnd & _
        ColStart & "A112+" & ColTextStartEnd & LGS("litOpen", "Open") & ColTextStartEnd & _
        ColStart & "T1+" & ColTextStartEnd & ColTextStartEnd & ColStart & "A112+" & ColTextStartEnd & LGS("litMatched", "Matched") & ColTextStartEnd & _
        ColStart & "DE6+" & ColTextStartEnd & LGS("litPartMatchDateSplit", "Part-Match%1Date", , vbCr) & ColTextStartEnd & _
        ColStart & "A50+" & ColTextStartEnd & LGS("litMatches", "Matches", , vbCr) & ColTextStartEnd & _
        ColStart & "A50+" & ColTextStartEnd & LGS("litDaysLate", "Days Late", , vbCr) & ColTextStartEnd & _
        ColStart & "T0+" & ColTextStartEnd & LGS("litText", "Text") & ColTextStartEnd & _
        ColStart & "T0+" & ColTextStartEnd & LGS("litReference", "Reference") & ColTextStartEnd & _
        ColStart & "T0+" & ColTextStartEnd & LGS("litReminder", "Reminder") & ColTextStartEnd & _
                  ColStart & "T0+" & ColTextStartEnd & ColTextStartEnd & DataLineEnd
        ' Each caption comes from LGS with an English default and follows a ColStart and a format
        ' code such as T9+ or DE6+. The header has 21 columns; two have no caption, one between
        ' Open and Matched that later takes the credit marker, and one at the end. The whole
        ' header goes through GetCharTrans, while the account line after it prints the account as
        ' its first character, a dot, then the rest, so '1234567' appears as '1.234567'.
        strReportDataString = GetCharTrans(strReportDataString, True)

        ' Only want one account number per export / email.
        ' ================================================
        strReportDataString = strReportDataString & ExportHeaderStart & GetCharTrans(LGS("litAccount", "Account"), True) & "     " & mstrAccount.Substring(0, 1) & "." & mstrAccount.Substring(1) & " " & mstrAccountName & DataLineEnd

        ' Add each line of data in the grid.
        ' =====================================
        For Each pdtrGridRow As DataRowView In mdvDataItemsPerAccount
            ' line start
            ' ==========
            strReportDataString = strReportDataString & DataLineStart & ColStart

            ' columns that can't be set.
            ' ==========================

            Try

                ' get correct icon
                ' ================
                If (CNullStr(pdtrGridRow("VG_PROGRAM")).TrimEnd().Equals("CBOOKI") Or CNullStr(pdtrGridRow("VG_PROGRAM")).TrimEnd().Equals("CBOOKIN")) And CNullStr(pdtrGridRow("VG_USAGE_CODE")).StartsWith("I") Then
                    ' Invoice branch: a voucher group program of CBOOKI or CBOOKIN with a usage
                    ' code starting with 'I' puts 'group-number' in the first column. Each branch
                    ' writes exactly four ColStarts in total, so the later columns line up
                    ' whichever type column is filled.
                    strReportDataString = strReportDataString & pdtrGridRow("VOUCHER_GROUP").ToString() & "-" & pdtrGridRow("VOUCHER_NUMBER").ToString() & ColStart & ColStart & ColStart & ColStart
                ElseIf (CNullStr(pdtrGridRow("VG_PROGRAM")).TrimEnd().Equals("CBOOKI") Or CNullStr(pdtrGridRow("VG_PROGRAM")).TrimEnd().Equals("CBOOKIN")) And CNullStr(pdtrGridRow("VG_USAGE_CODE")).StartsWith("C") Then
                    ' The same programs with a usage code starting with 'C' put the id in the
                    ' second column; any other usage code falls through to the later tests.
                    strReportDataString = strReportDataString & ColStart & pdtrGridRow("VOUCHER_GROUP").ToString() & "-" & pdtrGridRow("VOUCHER_NUMBER").ToString() & ColStart & ColStart & ColStart
                ElseIf CNullStr(pdtrGridRow("VG_PROGRAM")).TrimEnd().Equals("CBOOKC") Or CNullStr(pdtrGridRow("VG_PROGRAM")).TrimEnd().Equals("CBOOKCR") Then
                    ' Programs CBOOKC or CBOOKCR put the id in the third column whatever their
                    ' usage code.
                    strReportDataString = strReportDataString & ColStart & ColStart & pdtrGridRow("VOUCHER_GROUP").ToString() & "-" & pdtrGridRow("VOUCHER_NUMBER").ToString() & ColStart & ColStart
                Else
                    ' Every voucher not caught above, whatever its program or usage code, lands in
                    ' the fourth column.
                    strReportDataString = strReportDataString & ColStart & ColStart & ColStart & pdtrGridRow("VOUCHER_GROUP").ToString() & "-" & pdtrGridRow("VOUCHER_NUMBER").ToString() & ColStart
                End If

                ' Remaining columns.
                ' ==================
                If Not IsDBNull(pdtrGridRow("VOUCHER_DATE")) Then strReportDataString = strReportDataString & Date.Parse(pdtrGridRow("VOUCHER_DATE")).ToString("dd.MM.yy")
                ' Dates are formatted as dd.MM.yy, and a NULL date leaves its column empty; its
                ' ColStart is still written, so the next column stays in place.
                strReportDataString = strReportDataString & ColStart
                If Not IsDBNull(pdtrGridRow("BOOK_DATE")) Then strReportDataString = strReportDataString & Date.Parse(pdtrGridRow("BOOK_DATE")).ToString("dd.MM.yy")
                strReportDataString = strReportDataString & ColStart

                ' only set due date for invoices/credit notes.
                ' ============================================
                If (CNullStr(pdtrGridRow("VG_PROGRAM")).TrimEnd().Equals("CBOOKI") Or CNullStr(pdtrGridRow("VG_PROGRAM")).TrimEnd().Equals("CBOOKIN")) And CNullStr(pdtrGridRow("VG_USAGE_CODE")).StartsWith("I") Then
                    ' The due date is written only for invoice rows (the same test as for the
                    ' first type column); credit notes, payments and other items leave the column
                    ' empty even when they have a due date.
                    If Not IsDBNull(pdtrGridRow("DUE_DATE")) Then strReportDataString = strReportDataString & Date.Parse(pdtrGridRow("DUE_DATE")).ToString("dd.MM.yy")
                End If

                strReportDataString = strReportDataString & ColStart
                ' The discount date is written for every row type when present.
                If Not IsDBNull(pdtrGridRow("DISC_DATE")) Then strReportDataString = strReportDataString & Date.Parse(pdtrGridRow("DISC_DATE")).ToString("dd.MM.yy")
                ' Currency column: blank for home currency, otherwise the T55 symbol.
                strReportDataString = strReportDataString & ColStart & pdtrGridRow("CURRENCY").ToString() & ColStart
                ' A positive original amount goes into the debit column, and a negative one, with
                ' its sign removed, into the credit column; zero leaves both empty. The format's
                ' three sections show both positives and negatives without a sign and zero as a
                ' single space, so -250.5 prints as 250.50.
                If pdtrGridRow("ORIGINAL_AMOUNT") > 0 Then strReportDataString = strReportDataString & CNullDec(pdtrGridRow("ORIGINAL_AMOUNT")).ToString("###0.00;###0.00;' '", GetCurrentFMANumberFormat)
                strReportDataString = strReportDataString & ColStart
                If pdtrGridRow("ORIGINAL_AMOUNT") < 0 Then strReportDataString = strReportDataString & (0 - CNullDec(pdtrGridRow("ORIGINAL_AMOUNT"))).ToString("###0.00;###0.00;' '", GetCurrentFMANumberFormat)
                ' The open amount is printed without a sign, so its sign shows only through the
                ' credit initial written into the next, captionless column when the amount is
                ' below zero.
                strReportDataString = strReportDataString & ColStart & CNullDec(pdtrGridRow("OPEN_AMOUNT")).ToString("###0.00;###0.00;' '", GetCurrentFMANumberFormat) & ColStart
                If CNullDec(pdtrGridRow("OPEN_AMOUNT")) < 0 Then strReportDataString = strReportDataString & GetCharTrans(LGS("litCreditInitial", "c"), True)
                ' Matched amount, printed without a sign and with zero shown as a space, followed
                ' by the part-match date, which the query leaves NULL unless the voucher is
                ' part-matched.
                strReportDataString = strReportDataString & ColStart & CNullDec(pdtrGridRow("MATCHED_AMOUNT")).ToString("###0.00;###0.00;' '", GetCurrentFMANumberFormat) & ColStart
                If Not IsDBNull(pdtrGridRow("PART_MATCH_DATE_DISPLAY")) Then strReportDataString = strReportDataString & Date.Parse(pdtrGridRow("PART_MATCH_DATE_DISPLAY")).ToString("dd.MM.yy")

                ' Matches.
                ' ========
                strReportDataString = strReportDataString & ColStart & pdtrGridRow("MATCHES_DISPLAY").ToString() & ColStart

                ' Days Late.
                ' ==========
                If (CNullStr(pdtrGridRow("VG_PROGRAM")).TrimEnd().Equals("CBOOKI") Or CNullStr(pdtrGridRow("VG_PROGRAM")).TrimEnd().Equals("CBOOKIN")) And CNullStr(pdtrGridRow("VG_USAGE_CODE")).StartsWith("I") Then
                    ' Days late are worked out only for invoice rows. An open, unmatched item with
                    ' a due date counts the days from its due date to today; a fully matched item
                    ' counts them from its due date to the date of the voucher it was matched
                    ' with. A part-matched item, or a result of zero or less, leaves the column
                    ' empty.
                    Dim lngDaysLate As Integer = 0
                    ' Parts - TODA Y.
                    ' ===============
                    If CNullLng(pdtrGridRow("STILL_OPEN")) > 0 And CNullLng(pdtrGridRow("MATCHES")) = 0 And Not IsDBNull(pdtrGridRow("DUE_DATE")) Then
                        ' Subtract gives the due date minus today, so the sign is flipped to make
                        ' overdue items positive; a due date ten days before today gives 10.
                        lngDaysLate = -(Date.Parse(pdtrGridRow("DUE_DATE")).Subtract(Today()).Days)
                    ElseIf CNullLng(pdtrGridRow("STILL_OPEN")) = 0 And CNullLng(pdtrGridRow("MATCHES")) > 0 Then
                        ' For a fully matched item, the other voucher's date takes the place of
                        ' today.
                        lngDaysLate = -(Date.Parse(pdtrGridRow("DUE_DATE")).Subtract(Date.Parse(pdtrGridRow("MATCH_VOUCHER_DATE"))).Days)
                    End If

                    ' Invoices ONLY.
                    ' ==============
                    If lngDaysLate > 0 Then strReportDataString = strReportDataString & lngDaysLate
                End If
                ' Text and reference are written as stored, without GetCharTrans. The reminder
                ' column then gets the reminder code, a space and the reminder date as ddMMyy when
                ' the code is non-blank and not '0'.
                strReportDataString = strReportDataString & ColStart & pdtrGridRow("TEXT").ToString() & ColStart & pdtrGridRow("REFERENCE").ToString() & ColStart
                'reminder
                If pdtrGridRow("REMINDER_NO_DD").ToString().Trim().Length > 0 And Not pdtrGridRow("REMINDER_NO_DD").ToString().Equals("0") Then strReportDataString = strReportDataString & pdtrGridRow("REMINDER_NO_DD").ToString() & " " & Date.Parse(pdtrGridRow("REMINDER_DEBIT_DATE")).ToString("ddMMyy")

                ' End this lines content.
                ' =======================
                strReportDataString = strReportDataString & ColStart & DataLineEnd

            Catch ex As Exception
                ' Any exception while building a row is traced, together with the string built so
                ' far.
                gTrace.TraceException(ex)
                gTrace.Trace(strReportDataString, 0)
                ' The partly written row is then closed and the loop goes on to the next row, so
                ' one failing row does not stop the export, though that row may have fewer columns
                ' than the header.
                strReportDataString = strReportDataString & ColStart & DataLineEnd

            End Try

        Next

        ' End the report header information with a control-record,
        '     ready for the record viewer to use.
        ' =========================================================
        strReportDataString = strReportDataString & GridEnd & DataLineEnd

        ' Return passed string.
        ' =====================
        Return (strReportDataString)

    End Function


    ''' <summary>
    ''' True once InitialiseData has stored a non-empty account. InitialiseData sets the account
    ''' before it runs the query, so this stays true even if that query then failed.
    ''' </summary>
    Public ReadOnly Property HasBeenInitialised() As Boolean

        ' Return boolean indicating whether the class itself has yet been initialised by the calling code.
        ' ================================================================================================

        Get

            ' Return false if account is blank.
            ' =================================
            If mstrAccount Is Nothing Then Return (False)
            ' An empty string also counts as not initialised, though InitialiseData never stores
            ' one.
            If mstrAccount.Length = 0 Then Return (False)

            ' Else return true.
            ' =================
            Return (True)

        End Get

    End Property

    ''' <summary>
    ''' Returns the stored account, or an empty string before InitialiseData has accepted one.
    ''' </summary>
    Public Overloads ReadOnly Property AccountNo() As String

        ' Usual property procedure.
        ' =========================

        Get

            ' If we haven't yet been initialised return a blank string.
            ' =========================================================
            If mstrAccount Is Nothing Then Return ("")
            If mstrAccount.Length = 0 Then Return ("")

            ' Else return internal value.
            ' ============================
            Return (mstrAccount)

        End Get

    End Property
    ''' <summary>
    ''' Returns the company passed to InitialiseData, or an empty string before then; an empty
    ''' company passed at initialisation also returns empty while HasBeenInitialised is already
    ''' true.
    ''' </summary>
    Public Overloads ReadOnly Property CompanyNo() As String

        ' Usual property procedure.
        ' =========================

        Get

            ' If we haven't yet been initialised return a blank string.
            ' =========================================================
            If mstrCompany Is Nothing Then Return ("")
            If mstrCompany.Length = 0 Then Return ("")

            ' Else return internal value.
            ' ===========================
            Return (mstrCompany)

        End Get

    End Property
    ''' <summary>
    ''' Rebuilds the full grid string on every read by walking the whole view, so callers that need
    ''' it more than once should keep the result; it needs InitialiseData to have succeeded first.
    ''' </summary>
    Public ReadOnly Property GridDisplayString() As String

        ' Return a delimited string of the account's items.
        ' =================================================

        Get

            Return (GetDisplayStringFromGrid())

        End Get

    End Property

End Class
