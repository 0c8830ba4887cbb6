''' <summary>
''' Holds the DataViews behind each document and binds them to C1Report layouts. Statements take the
''' condition from DebtorStatementsWhere, which also stores the as-at date, then
''' SetDbtrStmtBodyDataView with that condition, then GenerateReport on a report prepared by
''' LoadReport. Reminder letters go through SetDbtrRmdrBodyDataView and GenerateReminderLetters, and
''' purchase orders through SetFennofenDocBodyDataView and SetFennofenDocData. The header and footer views
''' are shared by all three document types, so each document's Set... call has to run before that
''' document is rendered.
''' </summary>
Public Class clsReportEnhancer
    ''' <summary>
    ''' Chooses how GenerateReport and GenerateReminderLetters deliver the result. 0 calls Render on
    ''' the report, 1 writes a PDF to gstrAttachFilePath, and 2 prints with the printer settings
    ''' held on the report's document.
    ''' </summary>
    Public Enum DocRenderMode
        drmShowPDF = 0
        drmToFile = 1
        drmPrintDirectly = 2
    End Enum
    ''' <summary>
    ''' Header letterhead rows, shared by statements, reminder letters and purchase orders.
    ''' Whichever load method last replaced this view decides which document's letterhead gets
    ''' bound. GenerateReport can hide its rows with a "1=2" RowFilter.
    ''' </summary>
    Private mdvReportHeaders As DataView
    ''' <summary>
    ''' Footer letterhead rows, loaded with graphic type 0 alongside the headers and shared across
    ''' document types in the same way.
    ''' </summary>
    Private mdvReportFooters As DataView

    ''' <summary>
    ''' Open totals per account and per currency symbol, feeding the srptCurrencyTotal subreport.
    ''' SetDbtrStmtBodyDataView rebuilds it only when it is Nothing or blnRefreshAll is set, and
    ''' DebtorStatementsWhere rebuilds it when the as-at date changes.
    ''' </summary>
    Private mdvReportDbtrStmtTotals As DataView
    ''' <summary>
    ''' Open amounts per account, aged into five overdue buckets, feeding srptOverdueSummary. It
    ''' follows the same rebuild rules as the totals view.
    ''' </summary>
    Private mdvReportDbtrStmtSummary As DataView
    ''' <summary>
    ''' Statement line items. Every SetDbtrStmtBodyDataView call replaces it, and each row already
    ''' carries the address, country and print flags the layout needs.
    ''' </summary>
    Private mdvReportDbtrStmtBody As DataView
    ''' <summary>
    ''' Reminder letter rows, one per open item. The letter's title, texts and flags are repeated on
    ''' every row, so the layout can read them from any row.
    ''' </summary>
    Private mdvReportDbtrRmdrBody As DataView
    ''' <summary>
    ''' Purchase order rows, one per order line, with the order header columns repeated on each row.
    ''' </summary>
    Private mdvReportFennofenDocBody As DataView

    ''' <summary>
    ''' The 1/1/1900 sentinel means no as-at date has been stored. The summary and totals SQL then
    ''' age items against the server's current date instead of a fixed day. Within this class, only
    ''' DebtorStatementsWhere assigns this field.
    ''' </summary>
    Private mdatDbtrStmtAsAtDate As Date = #1/1/1900#
    ''' <summary>
    ''' Starts True, so callers treat the letters as empty until data is loaded.
    ''' SetDbtrRmdrBodyDataView recomputes it from the row count after every load.
    ''' </summary>
    Private mblnNoRecordsInReminderLetters As Boolean = True

    ''' <summary>
    ''' Returns the current reminder body view. It is Nothing until SetDbtrRmdrBodyDataView has run,
    ''' and any RowFilter set by GenerateReminderLetters stays on it.
    ''' </summary>
    Friend ReadOnly Property DbtrRmdrDataView As DataView
        Get
            DbtrRmdrDataView = mdvReportDbtrRmdrBody
        End Get
    End Property

    ''' <summary>
    ''' Set right after the reminder body is loaded, before GenerateReminderLetters applies any
    ''' RowFilter. It therefore reflects the unfiltered row count, not the rows a later filter
    ''' leaves.
    ''' </summary>
    Friend ReadOnly Property NoRecordsInReminderLetters() As Boolean
        Get
            NoRecordsInReminderLetters = mblnNoRecordsInReminderLetters
        End Get
    End Property 'NoRecordsInReminderLetters

    ''' <summary>
    ''' Builds SQL for a sample letter made entirely from literals; only the company's home currency
    ''' is read from T90_VIEW. RL holds the letter settings, HDR a dummy account whose address
    ''' labels come translated through LGS, LN the fixed dates, and CUR nine voucher lines. All four
    ''' are joined ON 1=1, so the result has 1 × 1 × 1 × 9 = 9 rows, each repeating the settings and
    ''' the dummy address.
    ''' </summary>
    Private Function GetSQLDbtrRmdrBodyPreview(ByRef FMACompany As String,
                Optional ByVal blnPrintLetterheads As Boolean = True,
                Optional ByRef strTitle As String = "O V E R D U E    A C C O U N T",
                Optional ByRef strDatePrefix As String = "",
                Optional blnSingleAmountColumn As Boolean = False,
                Optional iReminder As Integer = 0,
                Optional strHeaderText As String = "Header Text",
                Optional strFooterText As String = "Footer Text",
                Optional strTotalAboveLinesText As String = "",
                Optional strTotalBelowLinesText As String = "",
                Optional blnMultiCurr As Boolean = False,
                Optional iLetterLang As Integer = -1) As String
        Dim strSQL As String

        ' The home currency symbol from T90_VIEW becomes the symbol of the first three sample
        ' lines. It also seeds both slots of arrHomeCurrencySymbol.
        Dim CurrencySymbol As String = GetField("SELECT T90_HOME_CURRENCY FROM FMAVIEW.T90_VIEW WHERE T90_CO = '" & DBString(FMACompany) & "'", False)
        Dim HomeLangCode As String = "00"
        ' Both array slots start with the home symbol and code "00". Without the multi-currency
        ' branch, vouchers 999994 to 999999 therefore look exactly like 999991 to 999993: home
        ' symbol, currency code "00".
        Dim arrHomeCurrencySymbol() As String = {CurrencySymbol, CurrencySymbol}
        Dim arrHomeLangCode() As String = {HomeLangCode, HomeLangCode}
        Dim decConversionRate1 As Decimal() = {1, 1}
        Dim decAmounts As Decimal()
        Dim decAmountsCurr_1 As Decimal()
        Dim decAmountsCurr_2 As Decimal()


        ' Three sample open amounts (a debit, a credit and a larger debit), each used by three
        ' voucher rows. A preview's nine home amounts therefore total 3 × (999.99 − 9999.99 +
        ' 99999.99) = 272,999.97.
        decAmounts = {999.99D, -9999.99D, 99999.99D}
        ' ReDim with upper bound 2 gives three zero elements each. These become AMOUNT_CUR for
        ' vouchers 999994 to 999999 unless set afterwards.
        ReDim decAmountsCurr_1(2)
        ReDim decAmountsCurr_2(2)
        If blnMultiCurr Then
            decAmountsCurr_2(0) = 1649.98D
            decAmountsCurr_2(0) = -16499.98D
            decAmountsCurr_2(0) = 164999.98D
            arrHomeCurrencySymbol(2) = "USD"
            arrHomeLangCode(2) = "US"

        End If

        ' Reminder SQL chooses its dialect through DBIsSQLServer(), whereas the statement methods
        ' further down switch on gApp.HostType. The SQL Server text uses CONVERT(DATETIME, ...)
        ' and SELECTs without FROM; the Oracle text uses TO_DATE and FROM DUAL.
        If DBIsSQLServer() Then

            ' CInt(True) is −1 in Visual Basic, so PRINT_LETTERHEADS and SINGLE_AMOUNT_COLUMN
            ' arrive as −1 or 0. Caller texts go through DBString before being embedded as quoted
            ' literals. ADDITIONAL_DATE is yesterday and REMINDER_DATE is 90 days back, so the
            ' sample dates move with the calendar. Amounts are formatted with the invariant
            ' culture so the decimal separator is always a point; under a comma culture, 999.99
            ' would otherwise become 999,99 and split into two SQL values.
            strSQL = "SELECT * FROM (" &
                    "SELECT '" & DBString(FMACompany) & "' AS COMPANY, " &
                            CInt(blnPrintLetterheads) & " AS PRINT_LETTERHEADS, " &
                            "'" & DBString(strTitle) & "' AS TITLE, " &
                            "'" & DBString(strDatePrefix) & "' AS DATE_PREFIX, " &
                            CInt(blnSingleAmountColumn) & " AS SINGLE_AMOUNT_COLUMN, " &
                            iReminder & " AS REMINDER_NUMBER_COLUMN," &
                            "'" & DBString(strHeaderText) & "' AS HEADER_TEXT," &
                            "'" & DBString(strFooterText) & "' AS FOOTER_TEXT, " &
                            "'" & DBString(strTotalAboveLinesText) & "' AS TOTAL_ABOVE_LINES_TEXT," &
                            "'" & DBString(strTotalBelowLinesText) & "' AS TOTAL_BELOW_LINES_TEXT, " &
                            "CONVERT(DATETIME,'" & Today.AddDays(-1).ToString("yyyyMMdd") & "') ADDITIONAL_DATE, " & iLetterLang & " LETTER_LANG) RL " &
                    "JOIN (SELECT '" & DBString(FMACompany) & "' COMPANY_NUMBER," &
                            "'9' LEDGER_NUMBER," &
                            "'9999999' ACCOUNT_NUMBER," &
                            "'Reminder Letters Example' ACCOUNT_NAME, '" &
                            LGS("litAddressLine1", "Reminder Letters Example Line1", TextSuffixes.tsNone, "", "", False, False, Nothing) & ":" &
                            LGS("litAddressLine", "Address Line", TextSuffixes.tsNone, "", "", False, False, Nothing) & " 2:" &
                            LGS("litAddressLine", "Address Line", TextSuffixes.tsNone, "", "", False, False, Nothing) & " 3:" &
                            LGS("litAddressLine", "Address Line", TextSuffixes.tsNone, "", "", False, False, Nothing) & " 4:" &
                            LGS("litAddressLine", "Address Line", TextSuffixes.tsNone, "", "", False, False, Nothing) & " 5' FULL_NAME_ADDRESS, '" &
                            LGS("litAddressLine", "Address Line", TextSuffixes.tsNone, "", "", False, False, Nothing) & " 6' POSTCODE, ' ' POSTCODE_LINE," &
                            "'GB' HOME_COUNTRY," &
                            "'99' VOUCHER_GROUP," &
                            "'" & LGS("litInvoiceText", "Invoice Text", TextSuffixes.tsNone, "", "", False, False, Nothing) & "' TEXT,'' COMMENTS,0 ON_HOLD,0 ITEM_EXCLUDED,'Y' REM_SELECT, '" &
                            LGS("litInvoiceRef", "Invoice Ref.", TextSuffixes.tsNone, "", "", False, False, Nothing) & "' REFERENCE,2 " &
                            "REMINDER_NUMBER,CONVERT(DATETIME,'" & Today.AddDays(-90).ToString("yyyyMMdd") & "') REMINDER_DATE,'" & DBString(FMACompany) & "' TTA_CO,'GB' TTA_CODE,'United Kingdom' TTA_COUNTRY, NULL TTA_POSTCODE_LINE,'Y' TTA_EU) HDR " &
                    "ON 1=1 " &
                    "JOIN (SELECT '" & DBString(FMACompany) & "' CO_NO," &
                            "CONVERT(DATETIME,'101231') VOUCHER_DATE,'" & CurrencySymbol & "' HOME_CURRENCY_SYMBOL, CONVERT(DATETIME,'110131') DUE_DATE) LN " &
                    "ON 1=1 " &
                    "JOIN (" &
                    "    SELECT '999991' VOUCHER_NUMBER, '" & CurrencySymbol & "' CURRENCY_SYMBOL, " & decAmounts(0).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT, " &
                            "0 AMOUNT_CUR, '00' CURRENCY_CODE UNION ALL " &
                    "SELECT '999992' VOUCHER_NUMBER, '" & CurrencySymbol & "' CURRENCY_SYMBOL, " & decAmounts(1).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT, " &
                            "0 AMOUNT_CUR, '00' CURRENCY_CODE UNION ALL " &
                    "SELECT '999993' VOUCHER_NUMBER, '" & CurrencySymbol & "' CURRENCY_SYMBOL, " & decAmounts(2).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT, " &
                            "0 AMOUNT_CUR, '00' CURRENCY_CODE UNION ALL " &
                    "SELECT '999994' VOUCHER_NUMBER, '" & arrHomeCurrencySymbol(0) & "'  CURRENCY_SYMBOL, " & decAmounts(0).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT, " & decAmountsCurr_1(0).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT_CUR, '" & arrHomeLangCode(0) & "' CURRENCY_CODE UNION ALL " &
                    "SELECT '999995' VOUCHER_NUMBER, '" & arrHomeCurrencySymbol(0) & "' CURRENCY_SYMBOL, " & decAmounts(1).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT, " & decAmountsCurr_1(1).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT_CUR, '" & arrHomeLangCode(0) & "' CURRENCY_CODE UNION ALL " &
                    "SELECT '999996' VOUCHER_NUMBER, '" & arrHomeCurrencySymbol(0) & "' CURRENCY_SYMBOL, " & decAmounts(2).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT, " & decAmountsCurr_1(2).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT_CUR, '" & arrHomeLangCode(0) & "' CURRENCY_CODE UNION ALL " &
                    "SELECT '999997' VOUCHER_NUMBER, '" & arrHomeCurrencySymbol(1) & "'  CURRENCY_SYMBOL, " & decAmounts(0).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT, " & decAmountsCurr_2(0).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT_CUR, '" & arrHomeLangCode(1) & "' CURRENCY_CODE UNION ALL " &
                    "SELECT '999998' VOUCHER_NUMBER, '" & arrHomeCurrencySymbol(1) & "' CURRENCY_SYMBOL, " & decAmounts(1).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT, " & decAmountsCurr_2(1).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT_CUR, '" & arrHomeLangCode(1) & "' CURRENCY_CODE UNION ALL " &
                    "SELECT '999999' VOUCHER_NUMBER, '" & arrHomeCurrencySymbol(1) & "' CURRENCY_SYMBOL, " & decAmounts(2).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT, " & decAmountsCurr_2(2).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT_CUR, '" & arrHomeLangCode(1) & "' CURRENCY_CODE) CUR ON 1=1"
        Else
            ' Same result shape as the SQL Server text, with FROM DUAL on every literal SELECT
            ' because Oracle requires a FROM clause. VOUCHER_DATE and DUE_DATE use the RRMMDD
            ' mask, so "101231" reads as 31 Dec 2010 and "110131" as 31 Jan 2011.
            strSQL = "SELECT * FROM (" &
                    "SELECT '" & DBString(FMACompany) & "' AS COMPANY, " &
                            CInt(blnPrintLetterheads) & " AS PRINT_LETTERHEADS, " &
                            "'" & DBString(strTitle) & "' AS TITLE, " &
                            "'" & DBString(strDatePrefix) & "' AS DATE_PREFIX, " &
                            CInt(blnSingleAmountColumn) & " AS SINGLE_AMOUNT_COLUMN, " &
                            iReminder & " AS REMINDER_NUMBER_COLUMN," &
                            "'" & DBString(strHeaderText) & "' AS HEADER_TEXT," &
                            "'" & DBString(strFooterText) & "' AS FOOTER_TEXT, " &
                            "'" & DBString(strTotalAboveLinesText) & "' AS TOTAL_ABOVE_LINES_TEXT," &
                            "'" & DBString(strTotalBelowLinesText) & "' AS TOTAL_BELOW_LINES_TEXT, " &
                            "TO_DATE('" & Today.AddDays(-1).ToString("yyyyMMdd") & "','yyyyMMdd') ADDITIONAL_DATE, " & iLetterLang & " LETTER_LANG FROM DUAL " &
                    ") RL " &
                    "JOIN (SELECT '" & DBString(FMACompany) & "' COMPANY_NUMBER," &
                            "'9' LEDGER_NUMBER," &
                            "'9999999' ACCOUNT_NUMBER," &
                            "'Reminder Letters Example' ACCOUNT_NAME, '" &
                            LGS("litAddressLine1", "Reminder Letters Example Line1", TextSuffixes.tsNone, "", "", False, False, Nothing) & ":" &
                            LGS("litAddressLine", "Address Line", TextSuffixes.tsNone, "", "", False, False, Nothing) & " 2:" &
                            LGS("litAddressLine", "Address Line", TextSuffixes.tsNone, "", "", False, False, Nothing) & " 3:" &
                            LGS("litAddressLine", "Address Line", TextSuffixes.tsNone, "", "", False, False, Nothing) & " 4:" &
                            LGS("litAddressLine", "Address Line", TextSuffixes.tsNone, "", "", False, False, Nothing) & " 5' FULL_NAME_ADDRESS, '" &
                            LGS("litAddressLine", "Address Line", TextSuffixes.tsNone, "", "", False, False, Nothing) & " 6' POSTCODE, ' ' POSTCODE_LINE," &
                            "'GB' HOME_COUNTRY," &
                            "'99' VOUCHER_GROUP," &
                            "'" & LGS("litInvoiceText", "Invoice Text", TextSuffixes.tsNone, "", "", False, False, Nothing) & "' TEXT,'' COMMENTS,0 ON_HOLD,0 ITEM_EXCLUDED,'Y' REM_SELECT, '" &
                            LGS("litInvoiceRef", "Invoice Ref.", TextSuffixes.tsNone, "", "", False, False, Nothing) & "' REFERENCE,1 REMINDER_NUMBER,TO_DATE('" & Today.AddDays(-90).ToString("yyyyMMdd") & "','yyyyMMdd') REMINDER_DATE,'" & DBString(FMACompany) & "' TTA_CO,'GB' TTA_CODE,'United Kingdom' TTA_COUNTRY, NULL TTA_POSTCODE_LINE,'Y' TTA_EU FROM Dual) HDR ON 1=1 " &
                    "JOIN (SELECT '" & DBString(FMACompany) & "' CO_NO," &
                            "TO_DATE('101231','RRMMDD') VOUCHER_DATE,'" & CurrencySymbol & "' HOME_CURRENCY_SYMBOL, TO_DATE('110131','RRMMDD') DUE_DATE FROM DUAL) LN " &
                    "ON 1=1 " &
                    "JOIN (" &
                    "    SELECT '999991' VOUCHER_NUMBER, '" & CurrencySymbol & "' CURRENCY_SYMBOL, " & decAmounts(0).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT, " &
                            "0 AMOUNT_CUR, '00' CURRENCY_CODE FROM DUAL UNION ALL " &
                    "SELECT '999992' VOUCHER_NUMBER, '" & CurrencySymbol & "' CURRENCY_SYMBOL, " & decAmounts(1).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT, " &
                            "0 AMOUNT_CUR, '00' CURRENCY_CODE FROM DUAL UNION ALL " &
                    "SELECT '999993' VOUCHER_NUMBER, '" & CurrencySymbol & "' CURRENCY_SYMBOL, " & decAmounts(2).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT, " &
                            "0 AMOUNT_CUR, '00' CURRENCY_CODE FROM DUAL UNION ALL " &
                    "SELECT '999994' VOUCHER_NUMBER, '" & arrHomeCurrencySymbol(0) & "'  CURRENCY_SYMBOL, " & decAmounts(0).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT, " & decAmountsCurr_1(0).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT_CUR, '" & arrHomeLangCode(0) & "' CURRENCY_CODE FROM DUAL UNION ALL " &
                    "SELECT '999995' VOUCHER_NUMBER, '" & arrHomeCurrencySymbol(0) & "' CURRENCY_SYMBOL, " & decAmounts(1).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT, " & decAmountsCurr_1(1).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT_CUR, '" & arrHomeLangCode(0) & "' CURRENCY_CODE FROM DUAL UNION ALL " &
                    "SELECT '999996' VOUCHER_NUMBER, '" & arrHomeCurrencySymbol(0) & "' CURRENCY_SYMBOL, " & decAmounts(2).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT, " & decAmountsCurr_1(2).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT_CUR, '" & arrHomeLangCode(0) & "' CURRENCY_CODE FROM DUAL UNION ALL " &
                    "SELECT '999997' VOUCHER_NUMBER, '" & arrHomeCurrencySymbol(1) & "'  CURRENCY_SYMBOL, " & decAmounts(0).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT, " & decAmountsCurr_2(0).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT_CUR, '" & arrHomeLangCode(1) & "' CURRENCY_CODE FROM DUAL UNION ALL " &
                    "SELECT '999998' VOUCHER_NUMBER, '" & arrHomeCurrencySymbol(1) & "' CURRENCY_SYMBOL, " & decAmounts(1).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT, " & decAmountsCurr_2(1).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT_CUR, '" & arrHomeLangCode(1) & "' CURRENCY_CODE FROM DUAL UNION ALL " &
                    "SELECT '999999' VOUCHER_NUMBER, '" & arrHomeCurrencySymbol(1) & "' CURRENCY_SYMBOL, " & decAmounts(2).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT, " & decAmountsCurr_2(2).ToString(Globalization.CultureInfo.InvariantCulture) & " AMOUNT_CUR, '" & arrHomeLangCode(1) & "' CURRENCY_CODE FROM DUAL) CUR ON 1=1"

        End If


        GetSQLDbtrRmdrBodyPreview = strSQL

    End Function

    ''' <summary>
    ''' Builds the live reminder query. The RL row of letter settings is joined onto every open item
    ''' assigned to letter iLetterId among the accounts G01SQL returns, so each result row is one
    ''' item carrying its letter settings plus its account's address and country. G01SQL has to
    ''' select from alias g01 and contain the text "AS ACCOUNT_NUMBER,", because FULL_NAME_ADDRESS,
    ''' POSTCODE, POSTCODE_LINE and COUNTRY are spliced in right after it. Without that text those
    ''' columns are absent and the outer query fails.
    ''' </summary>
    Private Function GetSQLDbtrRmdrBody(ByRef G01SQL As String, ByVal FMACompany As String,
                Optional ByVal blnPrintLetterheads As Boolean = True,
                Optional ByRef strTitle As String = "O V E R D U E    A C C O U N T",
                Optional ByRef strDatePrefix As String = "",
                Optional ByVal blnSingleAmountColumn As Boolean = False,
                Optional ByVal blnReminderNumberColumn As Boolean = False,
                Optional ByVal strHeaderText As String = "Header Text",
                Optional ByVal strFooterText As String = "Footer Text",
                Optional ByVal strTotalAboveLinesText As String = "",
                Optional ByVal strTotalBelowLinesText As String = "",
                Optional ByVal datAdditionalDate As Date = #1/1/1970#, Optional ByVal iLetterId As Integer = -1, Optional ByVal strLetterCo As String = "", Optional ByVal iLetterLang As Integer = -1) As String

        '20080203: avoid failure if account is held at year end
        Dim strSQL As String

        ' Both dialects build the same shape. The outer query joins RL and item subquery g04 ON 1
        ' = 1, left-joins TTA on the account's country code, and inner-joins G1H, the ESPG01 row
        ' of the same company whose account part is "0000000", for HOME_COUNTRY. An account
        ' country with no TTA row keeps its items with null TTA columns. A company with no
        ' "0000000" row produces no output at all. Record types 98 and 99 are always left out.
        If DBIsSQLServer() Then

            ' Six-character dates carry their decade in a leading letter: "A" to "E" expand to 200
            ' to 204. For example, "B10505" becomes "201" + "10505" = "20110505", i.e. 5 May 2011.
            ' A leading digit gets "19" in front, so "990101" becomes 19990101. "000000" in the
            ' due-date or reminder-date slot yields NULL instead of a date.
            strSQL = "select * from (SELECT"
            ' A negative iLetterId means no stored letter, and the settings come from the
            ' arguments as literals. Otherwise they are read from REMINDER_LETTERS for that id and
            ' strLetterCo, the text arguments are ignored, and only ADDITIONAL_DATE still comes
            ' from datAdditionalDate.
            If iLetterId < 0 Then
                ' CInt of a Boolean gives −1 or 0, so PRINT_LETTERHEADS, SINGLE_AMOUNT_COLUMN and
                ' REMINDER_NUMBER_COLUMN hold −1 for True.
                strSQL = strSQL & " '" & DBString(FMACompany) & "' AS COMPANY, " &
                                CInt(blnPrintLetterheads) & " AS PRINT_LETTERHEADS, " &
                                "'" & DBString(strTitle) & "' AS TITLE, " &
                                "'" & DBString(strDatePrefix) & "' AS DATE_PREFIX, " &
                                CInt(blnSingleAmountColumn) & " AS SINGLE_AMOUNT_COLUMN, " &
                                CInt(blnReminderNumberColumn) & " AS REMINDER_NUMBER_COLUMN," &
                                "'" & DBString(strHeaderText) & "' AS HEADER_TEXT," &
                                "'" & DBString(strFooterText) & "' AS FOOTER_TEXT, " &
                                "'" & DBString(strTotalAboveLinesText) & "' AS TOTAL_ABOVE_LINES_TEXT," &
                                "'" & DBString(strTotalBelowLinesText) & "' AS TOTAL_BELOW_LINES_TEXT, " &
                                "TO_DATE('" & datAdditionalDate.ToString("yyyyMMdd") & "','yyyyMMdd') ADDITIONAL_DATE, " & iLetterLang & " LETTER_LANG "
            Else
                ' Both LETTER_ID and COMPANY must match. A letter id with no row for strLetterCo
                ' leaves RL empty, and through the ON 1 = 1 join the whole result is empty.
                strSQL = strSQL & " COMPANY, PRINT_LETTERHEADS, TITLE, DATE_PREFIX, " &
                                "SINGLE_AMOUNT_COLUMN, REMINDER_NUMBER_COLUMN, " &
                                "HEADER_TEXT, FOOTER_TEXT, " &
                                "TOTAL_ABOVE_LINES_TEXT, TOTAL_BELOW_LINES_TEXT, CONVERT(DATETIME,'" & datAdditionalDate.ToString("yyyyMMdd") & "') ADDITIONAL_DATE, LETTER_LANG " &
                                "FROM EUROBS.REMINDER_LETTERS " &
                                "WHERE LETTER_ID = " & iLetterId & " AND COMPANY = '" & DBString(strLetterCo) & "'"
            End If

            ' Item columns: amounts are stored in hundredths, so OPEN_AMOUNT 12345 gives AMOUNT
            ' 123.45. ON_HOLD is 0 when HOLD is null or "*", and 1 otherwise. CURRENCY_CODE "00"
            ' takes the account's HOME_CURRENCY as its symbol; any other code takes its T55
            ' symbol. REMINDER_NUMBER raises the stored digit by one ("0" becomes "1", "7" becomes
            ' "8"), while "8" stays "8" and "E" or any other character passes through. REFERENCE
            ' is filled only when the character at 32 is "R".
            strSQL = strSQL & ") RL " &
                    "INNER JOIN (SELECT g01.COMPANY_NUMBER, " &
                            "g01.ACCOUNT_NUMBER, " &
                            "g01.ACCOUNT_NAME ACCOUNT_NAME, " &
                            "g01.FULL_NAME_ADDRESS FULL_NAME_ADDRESS, " &
                            "g01.POSTCODE POSTCODE, " &
                            "g01.POSTCODE_LINE, " &
                            "g01.COUNTRY AS G04_HOME_COUNTRY, " &
                            "g01.HOME_CURRENCY AS HOME_CURRENCY_SYMBOL, " &
                            "SUBSTR(g04.G04_DBKEY,11,2) VOUCHER_GROUP, " &
                            "SUBSTR(g04.G04_DBKEY,13,6) VOUCHER_NUMBER, " &
                            "SUBSTR(g04.G04_DATA_1,1,12) AS TEXT, " &
                            "CASE WHEN g04.HOLD IS NULL OR g04.HOLD='*' THEN 0 ELSE 1 END ON_HOLD, " &
                            "(CAST(g04.OPEN_AMOUNT AS DECIMAL)/100) AMOUNT, " &
                            "(CAST(g04.OPEN_AMOUNT_CURR AS DECIMAL)/100) AMOUNT_CUR, " &
                            "CASE g04.REM_SELECT WHEN 'Y' THEN 0 ELSE 1 END AS ITEM_EXCLUDED, " &
                            "g04.REM_SELECT, " &
                            "g04.REM_LETTER, " &
                            "CASE g04.CURRENCY_CODE WHEN '00' THEN g01.HOME_CURRENCY ELSE T55_SYMBOL END CURRENCY_SYMBOL, " &
                            "g04.CURRENCY_CODE, " &
                            "CASE SUBSTR(G04_DATA_1,32,1) WHEN 'R' THEN SUBSTR(G04_DATA_1,33,12) ELSE '' END AS REFERENCE, " &
                            "CASE SUBSTR(G04_DATA_1,25,1) WHEN 'E' THEN 'E' WHEN '0' THEN '1' WHEN '1' THEN '2' " &
                                "WHEN '2' THEN '3' WHEN '3' THEN '4' WHEN '4' THEN '5' WHEN '5' THEN '6' WHEN '6' THEN '7' " &
                                "WHEN '7' THEN '8' WHEN '8' THEN '8' ELSE SUBSTR(G04_DATA_1,25,1) END AS REMINDER_NUMBER, " &
                            "CONVERT(DATETIME, CASE SUBSTR(VOUCHER_DATE, 1, 1) WHEN 'A' THEN '200' + SUBSTR(VOUCHER_DATE, 2, 5) WHEN 'B' THEN '201' + SUBSTR(VOUCHER_DATE, 2, 5) WHEN 'C' " &
                                    "THEN '202' + SUBSTR(VOUCHER_DATE, 2, 5) " &
                                    "WHEN 'D' THEN '203' + SUBSTR(VOUCHER_DATE, 2, 5) WHEN 'E' THEN '204' + SUBSTR(VOUCHER_DATE, 2, 5) ELSE '19' + VOUCHER_DATE END) AS VOUCHER_DATE, " &
                            "CONVERT(DATETIME, CASE SUBSTR(G04_DATA_1,19,6) WHEN '000000' THEN NULL ELSE " &
                                "CASE SUBSTR(G04_DATA_1, 19, 1) WHEN 'A' THEN '200' + SUBSTR(G04_DATA_1, 20, 5) WHEN 'B' THEN '201' + SUBSTR(G04_DATA_1, 20, 5) WHEN 'C' " &
                                        "THEN '202' + SUBSTR(G04_DATA_1, 20, 5) " &
                                        "WHEN 'D' THEN '203' + SUBSTR(G04_DATA_1, 20, 5) WHEN 'E' THEN '204' + SUBSTR(G04_DATA_1, 20, 5) ELSE '19' + SUBSTR(G04_DATA_1,19,6) END END) AS DUE_DATE, " &
                            "g04.VOUCHER_DATE AS VOUCHER_DATE_RAW, " &
                            "CONVERT(DATETIME, CASE SUBSTR(G04_DATA_1,26,6) WHEN '000000' THEN NULL ELSE " &
                                "CASE SUBSTR(G04_DATA_1, 26, 1) WHEN 'A' THEN '200' + SUBSTR(G04_DATA_1, 27, 5) WHEN 'B' THEN '201' + SUBSTR(G04_DATA_1, 27, 5) WHEN 'C' " &
                                        "THEN '202' + SUBSTR(G04_DATA_1, 27, 5) " &
                                        "WHEN 'D' THEN '203' + SUBSTR(G04_DATA_1, 27, 5) WHEN 'E' THEN '204' + SUBSTR(G04_DATA_1, 27, 5) ELSE '19' + SUBSTR(G04_DATA_1,26,6) END END) AS REMINDER_DATE, " &
                            "CC.CURR_COUNT " &
                            "FROM (" & G01SQL.Replace("AS ACCOUNT_NUMBER,", "AS ACCOUNT_NUMBER," &
                                "g01.Name_Address + ISNULL((Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '11' and EUROBS.MASAS.G01_DBKEY = g01.G01_DBKEY),'') + ISNULL((Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '12' and EUROBS.MASAS.G01_DBKEY = g01.G01_DBKEY),'') AS FULL_NAME_ADDRESS," &
                                "g01.POSTCODE AS POSTCODE," &
                                "g01.POSTCODE_LINE AS POSTCODE_LINE," &
                                "g01.COUNTRY AS COUNTRY,") &
                            ") g01 INNER JOIN EUROBS.ESPG04D g04 ON g04.G01_DBKEY = g01.G01_DBKEY " &
                            "LEFT JOIN EUROBS.ESPG04N g04n ON g04.G04_DBKEY = g04n.G04_DBKEY AND g04.SERIAL_VOU_NO = g04n.SERIAL_VOU_NO " &
                            "LEFT JOIN FMAVIEW.T55_VIEW_ALL_CO ON SUBSTR(g04.G04_DBKEY,1,3) = T55_CO AND g04.CURRENCY_CODE = T55_SHORT_CODE " &
                            "INNER JOIN " &
                            "(SELECT ACCOUNT_NUMBER,COUNT(CURRENCY_CODE) AS CURR_COUNT FROM " &
                            "(SELECT ACCOUNT_NUMBER, CURRENCY_CODE FROM (" & G01SQL & ") g01 INNER JOIN EUROBS.ESPG04D g04d ON g04d.G01_DBKEY = g01.G01_DBKEY LEFT JOIN EUROBS.ESPG04N g04n ON g04d.G04_DBKEY = g04n.G04_DBKEY AND g04d.SERIAL_VOU_NO = g04n.SERIAL_VOU_NO WHERE G04_RECORD_TYPE != '99' AND G04_RECORD_TYPE != '98' AND g04d.REM_SELECT = 'Y' AND g04d.REM_LETTER = " & iLetterId & " " &
                            "Group BY ACCOUNT_NUMBER,CURRENCY_CODE) CC GROUP BY ACCOUNT_NUMBER) CC ON G01.ACCOUNT_NUMBER = CC.ACCOUNT_NUMBER WHERE g01.COMPANY_NUMBER = '" & DBString(FMACompany) & "' AND G04_RECORD_TYPE != '99' AND G04_RECORD_TYPE != '98') g04 " & _
                            " ON 1 = 1 LEFT JOIN FMAVIEW.TTA_VIEW_ALL_CO TTA ON g04.COMPANY_NUMBER = TTA.TTA_CO AND g04.G04_HOME_COUNTRY = TTA.TTA_CODE " &
                            "INNER JOIN (SELECT G01_DBKEY, COUNTRY HOME_COUNTRY " &
                            "FROM EUROBS.ESPG01 " &
                            "WHERE SUBSTR(G01_DBKEY,4,7) = '0000000') G1H " &
                            "ON SUBSTR(G1H.G01_DBKEY,1,3) = g04.COMPANY_NUMBER " &
                            "where ITEM_EXCLUDED = 0 AND REM_LETTER = " & iLetterId
        Else

            ' The Oracle text mirrors the SQL Server one. Outer joins are written with (+), and
            ' dates are parsed with TRANSLATE mapping "ABCDE" to "01234" before an RRMMDD
            ' conversion, so "B10505" becomes "110505", 5 May 2011. Text columns pass through
            ' FMA_APPS_READ_TRANSLATE.
            strSQL = "select * from (SELECT"
            If iLetterId < 0 Then
                ' FROM DUAL gives the literal settings row the FROM clause Oracle needs.
                strSQL = strSQL & " '" & DBString(FMACompany) & "' AS COMPANY, " & CInt(blnPrintLetterheads) & " AS PRINT_LETTERHEADS, " &
                                "'" & DBString(strTitle) & "' AS TITLE, " &
                                "'" & DBString(strDatePrefix) & "' AS DATE_PREFIX, " &
                                CInt(blnSingleAmountColumn) & " AS SINGLE_AMOUNT_COLUMN, " &
                                CInt(blnReminderNumberColumn) & " AS REMINDER_NUMBER_COLUMN," &
                                "'" & DBString(strHeaderText) & "' AS HEADER_TEXT," &
                                "'" & DBString(strFooterText) & "' AS FOOTER_TEXT, " &
                                "'" & DBString(strTotalAboveLinesText) & "' AS TOTAL_ABOVE_LINES_TEXT," &
                                "'" & DBString(strTotalBelowLinesText) & "' AS TOTAL_BELOW_LINES_TEXT, " &
                                "TO_DATE('" & datAdditionalDate.ToString("yyyyMMdd") & "','yyyyMMdd') ADDITIONAL_DATE, " & iLetterLang & " LETTER_LANG FROM DUAL "
            Else
                ' For a stored letter, the Oracle text reads its texts through
                ' FMA_APPS_READ_TRANSLATE, while the SQL Server text reads the stored columns
                ' directly.
                strSQL = strSQL & " COMPANY, PRINT_LETTERHEADS, " &
                                "FMA_APPS_READ_TRANSLATE(TITLE) TITLE, " &
                                "FMA_APPS_READ_TRANSLATE(DATE_PREFIX) DATE_PREFIX, " &
                                "SINGLE_AMOUNT_COLUMN, REMINDER_NUMBER_COLUMN, " &
                                "FMA_APPS_READ_TRANSLATE(HEADER_TEXT) HEADER_TEXT, " &
                                "FMA_APPS_READ_TRANSLATE(FOOTER_TEXT) FOOTER_TEXT, " &
                                "FMA_APPS_READ_TRANSLATE(TOTAL_ABOVE_LINES_TEXT) TOTAL_ABOVE_LINES_TEXT, " &
                                "FMA_APPS_READ_TRANSLATE(TOTAL_BELOW_LINES_TEXT) TOTAL_BELOW_LINES_TEXT, TO_DATE('" & datAdditionalDate.ToString("yyyyMMdd") & "','yyyyMMdd') ADDITIONAL_DATE, LETTER_LANG " &
                                "FROM EUROBS.REMINDER_LETTERS " &
                                "WHERE LETTER_ID = " & iLetterId & " AND COMPANY = '" & DBString(strLetterCo) & "'"

            End If

            ' CC counts the distinct currency codes per account over that account's REM_SELECT "Y"
            ' items of this letter, excluding record types 98 and 99; an account with GBP and USD
            ' items gets CURR_COUNT 2. CC is joined as an inner join, so accounts without such
            ' items disappear. The final WHERE keeps only items with ITEM_EXCLUDED 0 and
            ' REM_LETTER equal to iLetterId. With the default −1, only items marked with letter −1
            ' qualify.
            strSQL = strSQL & ") RL " &
                    "INNER Join (SELECT g01.COMPANY_NUMBER, " &
                            "g01.ACCOUNT_NUMBER, " &
                            "FMA_APPS_READ_TRANSLATE(g01.ACCOUNT_NAME) ACCOUNT_NAME, " &
                            "FMA_APPS_READ_TRANSLATE(g01.FULL_NAME_ADDRESS) FULL_NAME_ADDRESS, " &
                            "FMA_APPS_READ_TRANSLATE(g01.POSTCODE) POSTCODE, " &
                            "g01.POSTCODE_LINE, " &
                            "g01.COUNTRY AS G04_HOME_COUNTRY, " &
                            "g01.HOME_CURRENCY AS HOME_CURRENCY_SYMBOL, " &
                            "SUBSTR(g04.G04_DBKEY,11,2) VOUCHER_GROUP, " &
                            "SUBSTR(g04.G04_DBKEY,13,6) VOUCHER_NUMBER, " &
                            "FMA_APPS_READ_TRANSLATE(SUBSTR(g04.G04_DATA_1,1,12)) AS TEXT, " &
                            "CASE WHEN g04.HOLD IS NULL OR g04.HOLD='*' THEN 0 ELSE 1 END ON_HOLD, " &
                            "(g04.OPEN_AMOUNT/100) AMOUNT, " &
                            "(g04.OPEN_AMOUNT_CURR/100) AMOUNT_CUR, " &
                            "CASE g04.REM_SELECT WHEN 'Y' THEN 0 ELSE 1 END AS ITEM_EXCLUDED, " &
                            "g04.REM_SELECT, " &
                            "g04.REM_LETTER, " &
                            "CASE g04.CURRENCY_CODE WHEN '00' THEN g01.HOME_CURRENCY ELSE T55_SYMBOL END CURRENCY_SYMBOL, g04.CURRENCY_CODE, " &
                            "CASE SUBSTR(G04_DATA_1,32,1) WHEN 'R' THEN FMA_APPS_READ_TRANSLATE(SUBSTR(G04_DATA_1,33,12)) ELSE '' END AS REFERENCE, " &
                            "CASE SUBSTR(G04_DATA_1,25,1) WHEN 'E' THEN 'E' WHEN '0' THEN '1' WHEN '1' THEN '2' " &
                                "WHEN '2' THEN '3' WHEN '3' THEN '4' WHEN '4' THEN '5' WHEN '5' THEN '6' WHEN '6' THEN '7' " &
                                "WHEN '7' THEN '8' WHEN '8' THEN '8' ELSE SUBSTR(G04_DATA_1,25,1) END AS REMINDER_NUMBER, " &
                            "TO_DATE(TRANSLATE(g04.VOUCHER_DATE,'ABCDE','01234'),'RRMMDD') AS VOUCHER_DATE, " &
                            "TO_DATE(DECODE(SUBSTR(G04_DATA_1,19,6),'000000',NULL,TRANSLATE(SUBSTR(G04_DATA_1,19,6),'ABCDE','01234')),'RRMMDD') AS DUE_DATE, " &
                            "g04.VOUCHER_DATE AS VOUCHER_DATE_RAW, " &
                            "TO_DATE((DECODE(SUBSTR(G04_DATA_1,26,6),'000000', NULL,(TRANSLATE(SUBSTR(G04_DATA_1,26,6),'ABCDE','01234')))),'RRMMDD') AS REMINDER_DATE, " &
                            "CC.CURR_COUNT " &
                            "FROM (" & G01SQL.Replace("AS ACCOUNT_NUMBER,", "AS ACCOUNT_NUMBER," &
                                "g01.Name_Address || NVL((Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '11' and EUROBS.MASAS.G01_DBKEY = g01.G01_DBKEY),'')|| NVL((Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '12' and EUROBS.MASAS.G01_DBKEY = g01.G01_DBKEY),'') AS FULL_NAME_ADDRESS," &
                                "g01.POSTCODE AS POSTCODE," &
                                "g01.POSTCODE_LINE AS POSTCODE_LINE," &
                                "g01.COUNTRY AS COUNTRY,") &
                            ") g01," &
                            "EUROBS.ESPG04D g04," &
                            "EUROBS.ESPG04N g04n," &
                            "FMAVIEW.T55_VIEW_ALL_CO," &
                        "(SELECT ACCOUNT_NUMBER,COUNT(CURRENCY_CODE) AS CURR_COUNT FROM " &
                            "(SELECT ACCOUNT_NUMBER, CURRENCY_CODE FROM (" & G01SQL & ") g01," &
                            vbTab & "EUROBS.ESPG04D g04d, " &
                            "EUROBS.ESPG04N g04n WHERE g04d.G01_DBKEY = g01.G01_DBKEY AND g04d.G04_DBKEY = g04n.G04_DBKEY (+) AND g04d.SERIAL_VOU_NO = g04n.SERIAL_VOU_NO (+) AND  G04_RECORD_TYPE != '99' AND G04_RECORD_TYPE != '98' AND g04d.REM_SELECT = 'Y' AND g04d.REM_LETTER = " & iLetterId & " Group BY ACCOUNT_NUMBER,CURRENCY_CODE) CC GROUP BY ACCOUNT_NUMBER) CC WHERE g01.COMPANY_NUMBER = '" & DBString(FMACompany) & "' AND " &
                            "g04.G01_DBKEY = g01.G01_DBKEY AND " &
                            "g04.G04_DBKEY = g04n.G04_DBKEY (+) AND " &
                            "g04.SERIAL_VOU_NO = g04n.SERIAL_VOU_NO (+) AND " &
                            "SUBSTR(g04.G04_DBKEY,1,3) = T55_CO (+) AND g04.CURRENCY_CODE = T55_SHORT_CODE (+) AND  G04_RECORD_TYPE != '99' AND G04_RECORD_TYPE != '98' AND G01.ACCOUNT_NUMBER = CC.ACCOUNT_NUMBER " &
                            ") g04 " & _
                            " ON 1 = 1 LEFT JOIN FMAVIEW.TTA_VIEW_ALL_CO TTA ON g04.COMPANY_NUMBER = TTA.TTA_CO AND g04.G04_HOME_COUNTRY = TTA.TTA_CODE " &
                            "INNER JOIN (SELECT G01_DBKEY, COUNTRY HOME_COUNTRY " &
                            "FROM EUROBS.ESPG01 " &
                            "WHERE SUBSTR(G01_DBKEY,4,7) = '0000000') G1H " &
                            "ON SUBSTR(G1H.G01_DBKEY,1,3) = g04.COMPANY_NUMBER " &
                            "where ITEM_EXCLUDED = 0 AND REM_LETTER = " & iLetterId
        End If

        GetSQLDbtrRmdrBody = strSQL

    End Function

    ''' <summary>
    ''' Returns SQL for one fixed sample statement line whose column names follow the live statement
    ''' body, so a statement layout can be bound without ledger data. Both dialects use TO_DATE; the
    ''' non-Windows form only adds From dual.
    ''' </summary>
    Private Function GetSQLDbtrStmtBody() As String
        Dim strSQL As String

        If gApp.HostType = HostTypes.HOST_WINDOWS Then
            strSQL = "SELECT '001' COMPANY_NUMBER,'9001520' ACCOUNT_NUMBER,'SI' VOUCHER_GROUP,'003456' VOUCHER_NUMBER," &
                    "TO_DATE('20110505','yyyyMMdd') VOUCHER_DATE,TO_DATE('20110505','yyyyMMdd') DUE_DATE," &
                    "'Voucher Text' TEXT,100.77 CURRENCY_AMOUNT,100.77 AMOUNT,'GBP' HOME_CURRENCY,'GBP' CURRENCY_SYMBOL,'GBP' CURRENCY_CODE," &
                    "3 T90_DATE_FORMAT,0 T90_DECIMAL_POINT,'0019001520' COMPANY_ACCOUNT_KEY," &
                    "'GB' HOME_COUNTRY,'Narrative' AS HEADER_TEXT,1 AS INCLUDE_AS_AT_DATE,1 AS INCLUDE_PRINTED_ON_DATE,17 as BOOK_DATES," &
                    "'!' AS OVERDUE_MARKER,1 AS PRINT_ODUE_SMRY_HOME_CURR,1 AS PRINT_ODUE_SMRY,1 AS PRINT_LETTERHEADERS,'GB' TTA_CODE,'United Kingdom' TTA_COUNTRY,0 as TTA_POSTCODE_LINE," &
                    "'AB1 2CD' POSTCODE,'Line1;Line2:Line3:Line4:Line5:Line6' NAME_ADDRESS,'Line1;Line2:Line3:Line4:Line5:Line6' FULL_NAME_ADDRESS, ' ' POSCODE_LINE,TO_DATE('20110505','yyyyMMdd') AS AS_AT_DATE"
        Else
            strSQL = "SELECT '001' COMPANY_NUMBER,'9001520' ACCOUNT_NUMBER,'SI' VOUCHER_GROUP,'003456' VOUCHER_NUMBER," &
                    "TO_DATE('20110505','yyyyMMdd') VOUCHER_DATE,TO_DATE('20110505','yyyyMMdd') DUE_DATE," &
                    "'Voucher Text' TEXT,100.77 CURRENCY_AMOUNT,100.77 AMOUNT,'GBP' HOME_CURRENCY,'GBP' CURRENCY_SYMBOL,'GBP' CURRENCY_CODE," &
                    "3 T90_DATE_FORMAT,0 T90_DECIMAL_POINT,'0019001520' COMPANY_ACCOUNT_KEY," &
                    "'GB' HOME_COUNTRY,'Narrative' AS HEADER_TEXT,1 AS INCLUDE_AS_AT_DATE,1 AS INCLUDE_PRINTED_ON_DATE,17 as BOOK_DATES," &
                    "'!' AS OVERDUE_MARKER,1 AS PRINT_ODUE_SMRY_HOME_CURR,1 AS PRINT_ODUE_SMRY,1 AS PRINT_LETTERHEADERS,'GB' TTA_CODE,'United Kingdom' TTA_COUNTRY,0 as TTA_POSTCODE_LINE," &
                    "'AB1 2CD' POSTCODE,'Line1;Line2:Line3:Line4:Line5:Line6' NAME_ADDRESS,'Line1;Line2:Line3:Line4:Line5:Line6' FULL_NAME_ADDRESS, ' ' POSCODE_LINE,TO_DATE('20110505','yyyyMMdd') AS AS_AT_DATE From dual"
        End If

        GetSQLDbtrStmtBody = strSQL

    End Function
    ''' <summary>
    ''' Returns one row per company and account, with open amounts split into five buckets by how
    ''' far DUE_DATE lies before the as-at date. The items come from
    ''' clsDebtorG04AndMPH.GetG04AndMPHSQL for mdatDbtrStmtAsAtDate. An account whose items all
    ''' share one currency code is aged in that currency's amounts; an account with several codes is
    ''' aged in home amounts.
    ''' </summary>
    Private Function GetSQLDbtrStmtSummary(ByRef FMACompany As String) As String
        '****** N.B. These are only called from SetDbtrStmtDataView,
        '****** in which SetDbtrStmtBodyDataView must previously have been called,
        '****** so the asat date is known. Therefore we need not support the asat date being today.

        Dim strSQL As String
        Dim strAsAt As String = ""

        ' strAsAt is an SQL expression, not a value. With the sentinel it is the server's current
        ' date. Otherwise it is the stored date as a yyyyMMdd literal, e.g. 5 May 2011 gives
        ' CONVERT(DATETIME, '20110505') on Windows hosts.
        If mdatDbtrStmtAsAtDate = #1/1/1900# Then
            If gApp.HostType = HostTypes.HOST_WINDOWS Then
                strAsAt = "GETDATE()"
            Else
                strAsAt = "SYSDATE"
            End If
        Else
            If gApp.HostType = HostTypes.HOST_WINDOWS Then
                strAsAt = "CONVERT(DATETIME, '" & mdatDbtrStmtAsAtDate.ToString("yyyyMMdd") & "')"
            Else
                strAsAt = "TO_DATE(" & mdatDbtrStmtAsAtDate.ToString("yyyyMMdd") & ",'YYYYMMDD')"
            End If
        End If

        ' The Windows text is one batch of three statements: copy the items into #TMPG04, read the
        ' temp table twice (for the aged amounts and for the per-account currency count MC), then
        ' drop it. This way the item query runs once instead of twice. The statements rely on
        ' sharing one session for the temp table to be visible.
        If gApp.HostType = HostTypes.HOST_WINDOWS Then
            ' DATEDIFF(D, asAt, DUE_DATE) is negative for past-due items. An item due 45 days
            ' before the as-at date gives −45: not below −60 but below −30, so it lands in
            ' AMOUNT_30_60. Exactly −90 falls in AMOUNT_60_90, and a due date on or after the
            ' as-at date falls in AMOUNT_CURRENT. A NULL due date (record types 97 to 99, or
            ' "000000") fails every comparison and so counts as current. MULTI_CURR 1 selects
            ' CURRENCY_AMOUNT; otherwise AMOUNT is used.
            strSQL = "SELECT * INTO #TMPG04 FROM (" & clsDebtorG04AndMPH.GetG04AndMPHSQL(mdatDbtrStmtAsAtDate, FMACompany) & ") tmp; " &
                "SELECT ACCOUNT_NUMBER ACC_NO," &
                "COMPANY_NUMBER + ACCOUNT_NUMBER COMPANY_ACCOUNT_KEY," &
                "SUM(AMOUNT_OVER_90) AMOUNT_OVER_90," &
                "SUM(AMOUNT_60_90) AMOUNT_60_90," &
                "SUM(AMOUNT_30_60) AMOUNT_30_60," &
                "SUM(AMOUNT_0_30) AMOUNT_0_30," &
                "SUM(AMOUNT_CURRENT) AMOUNT_CURRENT,T90_DECIMAL_POINT " &
                "FROM " &
                "(SELECT OI.COMPANY_NUMBER,OI.ACCOUNT_NUMBER," &
                "CASE WHEN DATEDIFF(D ," & strAsAt & ",DUE_DATE) < -90 " &
                "THEN CASE MULTI_CURR " & "WHEN 1 THEN CURRENCY_AMOUNT " & "ELSE AMOUNT END " & "ELSE 0 END AMOUNT_OVER_90, " &
                "CASE WHEN DATEDIFF(D ," & strAsAt & ",DUE_DATE) < -90 " &
                "THEN 0 " & "ELSE CASE WHEN DATEDIFF(D ," & strAsAt & ",DUE_DATE) < -60 " &
                "THEN CASE MULTI_CURR " & "WHEN 1 THEN CURRENCY_AMOUNT " & "ELSE AMOUNT END " & "ELSE 0 END END AMOUNT_60_90, " &
                "CASE WHEN DATEDIFF(D ," & strAsAt & ",DUE_DATE) < -60 " &
                "THEN 0 " & "ELSE CASE WHEN DATEDIFF(D ," & strAsAt & ",DUE_DATE) < -30 " &
                "THEN CASE MULTI_CURR " & "WHEN 1 THEN CURRENCY_AMOUNT " & "ELSE AMOUNT END " & "ELSE 0 END END AMOUNT_30_60, " &
                "CASE WHEN DATEDIFF(D ," & strAsAt & ",DUE_DATE) < -30 " &
                "THEN 0 " & "ELSE CASE WHEN DATEDIFF(D ," & strAsAt & ",DUE_DATE) < 0 " &
                "THEN CASE MULTI_CURR " & "WHEN 1 THEN CURRENCY_AMOUNT " & "ELSE AMOUNT END " & "ELSE 0 END END AMOUNT_0_30, " &
                "CASE WHEN DATEDIFF(D ," & strAsAt & ",DUE_DATE) < 0  THEN 0 " &
                "ELSE CASE MULTI_CURR " & "WHEN 1 THEN CURRENCY_AMOUNT " & "ELSE AMOUNT " & "END " & "END AMOUNT_CURRENT, " &
                "T90_DECIMAL_POINT FROM (" &
                "SELECT SUBSTRING(A.G01_DBKEY ,1,10) COMPANY_ACCOUNT_KEY," &
                "SUBSTRING(A.G01_DBKEY ,1,3) COMPANY_NUMBER," &
                "SUBSTRING(A.G01_DBKEY ,4,7) ACCOUNT_NUMBER," &
                "CONVERT(DATETIME, CASE " & "WHEN SUBSTRING(A.G04_DATA_1, 19, 6) = '000000' " & "OR A.G04_RECORD_TYPE IN ('97', '98', '99') " &
                "THEN NULL " & "ELSE CASE SUBSTRING(A.G04_DATA_1, 19, 1) " & "WHEN 'A' THEN '200' + SUBSTRING(A.G04_DATA_1, 20, 5) " &
                "WHEN 'B' THEN '201' + SUBSTRING(A.G04_DATA_1, 20, 5) " & "WHEN 'C' THEN '202' + SUBSTRING(A.G04_DATA_1, 20, 5) " &
                "WHEN 'D' THEN '203' + SUBSTRING(A.G04_DATA_1, 20, 5) " & "WHEN 'E' THEN '204' + SUBSTRING(A.G04_DATA_1, 20, 5) " &
                "ELSE '19' + SUBSTRING(A.G04_DATA_1, 19, 6) END " & "END) DUE_DATE, (CAST(A.OPEN_AMOUNT AS MONEY)/" & FMACurrencyDivider(FMACompany) & ") AMOUNT," &
                "CASE CURRENCY_CODE " & "WHEN '00' THEN T90_HOME_CURRENCY " & "ELSE C.T55_SYMBOL " & "END CURRENCY_SYMBOL," &
                "CASE CURRENCY_CODE WHEN '00' THEN (CAST(A.OPEN_AMOUNT AS MONEY)/" & FMACurrencyDivider(FMACompany) & ") " &
                "ELSE (CAST(A.OPEN_AMOUNT_CURR AS MONEY)/100) " & "END CURRENCY_AMOUNT, " &
                "CONVERT(DATETIME, CASE " & "SUBSTRING(A.VOUCHER_DATE, 1, 1) " & "WHEN 'A' THEN '200' + SUBSTRING(A.VOUCHER_DATE, 2, 5) " &
                "WHEN 'B' THEN '201' + SUBSTRING(A.VOUCHER_DATE, 2, 5) " & "WHEN 'C' THEN '202' + SUBSTRING(A.VOUCHER_DATE, 2, 5) " &
                "WHEN 'D' THEN '203' + SUBSTRING(A.VOUCHER_DATE, 2, 5) " & "WHEN 'E' THEN '204' + SUBSTRING(A.VOUCHER_DATE, 2, 5) " &
                "ELSE '19' + A.VOUCHER_DATE " & "END) AS VOUCHER_DATE,T90_DECIMAL_POINT " &
                "FROM #TMPG04 A " & "LEFT JOIN FMAVIEW.T55_VIEW_ALL_CO C ON SUBSTRING(A.G01_DBKEY ,1,3) = C.T55_CO " &
                "AND A.CURRENCY_CODE = C.T55_SHORT_CODE" & " INNER JOIN FMAVIEW.T90_VIEW W ON SUBSTRING(A.G01_DBKEY, 1, 3) = W.T90_CO) OI" &
                " INNER JOIN (SELECT COMPANY_ACCOUNT_KEY,COUNT(CURRENCY_CODE) MULTI_CURR FROM" &
                " (SELECT SUBSTRING(G01_DBKEY ,1,10) COMPANY_ACCOUNT_KEY,CURRENCY_CODE FROM #TMPG04 tbl" &
                " Group BY SUBSTRING(G01_DBKEY ,1,10),	CURRENCY_CODE) TEMP" & " Group BY COMPANY_ACCOUNT_KEY) MC ON OI.COMPANY_ACCOUNT_KEY = MC.COMPANY_ACCOUNT_KEY) OI" &
                " Group BY OI.COMPANY_NUMBER,	OI.ACCOUNT_NUMBER, OI.T90_DECIMAL_POINT;" &
                " DROP TABLE #TMPG04;"
        Else
            ' With d = asAt − DUE_DATE − n, the term d − ABS(d) is 0 exactly when d ≥ 0, so each
            ' DECODE tests "at least n days past due". An item due 45 days before fails the 60
            ' test and passes the 30 test, landing in AMOUNT_30_60. Exactly 90 days lands in
            ' AMOUNT_OVER_90, and an item due on the as-at date itself lands in AMOUNT_0_30. A
            ' NULL due date counts as current. The item query is embedded twice, once for the
            ' amounts and once for MC.
            strSQL = "SELECT ACCOUNT_NUMBER ACC_NO, COMPANY_NUMBER||ACCOUNT_NUMBER COMPANY_ACCOUNT_KEY," &
                "SUM(AMOUNT_OVER_90) AMOUNT_OVER_90," &
                "SUM(AMOUNT_60_90) AMOUNT_60_90," &
                "SUM(AMOUNT_30_60) AMOUNT_30_60," &
                "SUM(AMOUNT_0_30) AMOUNT_0_30," &
                "SUM(AMOUNT_CURRENT) AMOUNT_CURRENT,T90_DECIMAL_POINT FROM (SELECT OI.COMPANY_NUMBER,OI.ACCOUNT_NUMBER," &
                "DECODE((" & strAsAt & " - DUE_DATE - 90) - ABS(" & strAsAt & " - DUE_DATE - 90) ,0,DECODE(MULTI_CURR,1,CURRENCY_AMOUNT,AMOUNT),0) AMOUNT_OVER_90," &
                "DECODE((" & strAsAt & " - DUE_DATE - 90) - ABS(" & strAsAt & " - DUE_DATE - 90) ,0,0,DECODE((" & strAsAt & " - DUE_DATE - 60) - ABS(" & strAsAt & " - DUE_DATE - 60),0,DECODE(MULTI_CURR,1,CURRENCY_AMOUNT,AMOUNT),0)) AMOUNT_60_90," &
                "DECODE((" & strAsAt & " - DUE_DATE - 60) - ABS(" & strAsAt & " - DUE_DATE - 60) ,0,0,DECODE((" & strAsAt & " - DUE_DATE - 30) - ABS(" & strAsAt & " - DUE_DATE - 30),0,DECODE(MULTI_CURR,1,CURRENCY_AMOUNT,AMOUNT),0)) AMOUNT_30_60," &
                "DECODE((" & strAsAt & " - DUE_DATE - 30) - ABS(" & strAsAt & " - DUE_DATE - 30) ,0,0,DECODE((" & strAsAt & " - DUE_DATE) - ABS(" & strAsAt & " - DUE_DATE),0,DECODE(MULTI_CURR,1,CURRENCY_AMOUNT,AMOUNT),0)) AMOUNT_0_30," &
                "DECODE((" & strAsAt & " - DUE_DATE) - ABS(" & strAsAt & " - DUE_DATE) ,0,0,DECODE(MULTI_CURR,1,CURRENCY_AMOUNT,AMOUNT)) AMOUNT_CURRENT, T90_DECIMAL_POINT " &
                "FROM (SELECT SUBSTR(A.G01_DBKEY ,1,10) COMPANY_ACCOUNT_KEY,SUBSTR(A.G01_DBKEY ,1,3) COMPANY_NUMBER,SUBSTR(A.G01_DBKEY ,4,7) ACCOUNT_NUMBER,TO_DATE((DECODE(SUBSTR(A.G04_DATA_1,19,6),'000000', NULL,(TRANSLATE(SUBSTR(A.G04_DATA_1,19,6),'ABCDE','01234')))),'RRMMDD') DUE_DATE, (A.OPEN_AMOUNT/" & FMACurrencyDivider(FMACompany) & ") AMOUNT," &
                "DECODE(CURRENCY_CODE,'00',T90_HOME_CURRENCY,C.T55_SYMBOL) CURRENCY_SYMBOL,DECODE(CURRENCY_CODE,'00',(A.OPEN_AMOUNT/" & FMACurrencyDivider(FMACompany) & "),(A.OPEN_AMOUNT_CURR/100)) CURRENCY_AMOUNT, TO_DATE(TRANSLATE(A.VOUCHER_DATE,'ABCDE','01234'),'RRMMDD') AS VOUCHER_DATE, T90_DECIMAL_POINT FROM " &
                "(" & clsDebtorG04AndMPH.GetG04AndMPHSQL(mdatDbtrStmtAsAtDate, FMACompany) & ") A, FMAVIEW.T55_VIEW_ALL_CO C,FMAVIEW.T90_VIEW W WHERE SUBSTR(A.G01_DBKEY ,1,3) = C.T55_CO (+) AND A.CURRENCY_CODE = C.T55_SHORT_CODE (+) AND SUBSTR(A.G01_DBKEY, 1, 3) = W.T90_CO) OI, (SELECT COMPANY_ACCOUNT_KEY,COUNT(CURRENCY_CODE) MULTI_CURR FROM (SELECT SUBSTR(G01_DBKEY ,1,10) COMPANY_ACCOUNT_KEY, CURRENCY_CODE FROM (" & clsDebtorG04AndMPH.GetG04AndMPHSQL(mdatDbtrStmtAsAtDate, FMACompany) & ") A GROUP BY SUBSTR(G01_DBKEY ,1,10),CURRENCY_CODE) Group BY COMPANY_ACCOUNT_KEY) MC WHERE OI.COMPANY_ACCOUNT_KEY = MC.COMPANY_ACCOUNT_KEY) OI Group BY OI.COMPANY_NUMBER, OI.ACCOUNT_NUMBER, OI.T90_DECIMAL_POINT"
        End If

        GetSQLDbtrStmtSummary = strSQL
    End Function
	
    ''' <summary>
    ''' Sums each account's open amounts per currency symbol for the currency-total subreport,
    ''' ordered by company, account and symbol. Home-currency items are divided by
    ''' FMACurrencyDivider(FMACompany) and foreign items by 100. Amounts are not aged; the as-at
    ''' date reaches this query only through GetG04AndMPHSQL.
    ''' </summary>
    Private Function GetSQLDbtrStmtTotals(ByRef FMACompany As String) As String

        '****** N.B. These are only called from SetDbtrStmtDataView,
        '****** in which SetDbtrSttBodyDataView must previously have been called,
        '****** so the asat date is known. Therefore we need not support the asat date being today.

        Dim strSQL As String
        Dim strAsAt As String = ""

        ' Same as-at expression as the summary builds, from the same field.
        If mdatDbtrStmtAsAtDate = #1/1/1900# Then
            If gApp.HostType = HostTypes.HOST_WINDOWS Then
                strAsAt = "GETDATE()"
            Else
                strAsAt = "SYSDATE"
            End If
        Else
            If gApp.HostType = HostTypes.HOST_WINDOWS Then
                strAsAt = "CONVERT(DATETIME, '" & mdatDbtrStmtAsAtDate.ToString("yyyyMMdd") & "')"
            Else
                strAsAt = "TO_DATE(" & mdatDbtrStmtAsAtDate.ToString("yyyyMMdd") & ",'YYYYMMDD')"
            End If
        End If
        If gApp.HostType = HostTypes.HOST_WINDOWS Then
            ' ACC_NO is the bare seven-character account part. The column named ACCOUNT_NUMBER
            ' here holds company plus account, e.g. "001" and "9001520" give "0019001520". A
            ' RowFilter shared with the body and summary views therefore has to test ACC_NO.
            ' MAX(T90_DECIMAL_POINT) carries the company's value through the grouping. An item
            ' whose currency code has no T55 row gets a NULL symbol and is totalled in a NULL
            ' group.
            strSQL = "SELECT OI.ACCOUNT_NUMBER ACC_NO,OI.COMPANY_NUMBER + OI.ACCOUNT_NUMBER ACCOUNT_NUMBER," &
                    "OI.CURRENCY_SYMBOL,SUM(OI.CURRENCY_AMOUNT) AS CURR_TOTAL,MAX(T90_DECIMAL_POINT) T90_DECIMAL_POINT" &
                    " FROM (SELECT SUBSTRING(A.G01_DBKEY ,1,3) COMPANY_NUMBER,SUBSTRING(A.G01_DBKEY ,4,7) ACCOUNT_NUMBER," &
                    "CASE CURRENCY_CODE WHEN '00' THEN T90_HOME_CURRENCY ELSE C.T55_SYMBOL END AS CURRENCY_SYMBOL, " &
                    "CONVERT(DATETIME, CASE SUBSTRING(A.VOUCHER_DATE, 1, 1) " &
                    "WHEN 'A' THEN '200' + SUBSTRING(A.VOUCHER_DATE, 2, 5) " &
                    "WHEN 'B' THEN '201' + SUBSTRING(A.VOUCHER_DATE, 2, 5) " &
                    "WHEN 'C' THEN '202' + SUBSTRING(A.VOUCHER_DATE, 2, 5) " &
                    "WHEN 'D' THEN '203' + SUBSTRING(A.VOUCHER_DATE, 2, 5) " &
                    "WHEN 'E' THEN '204' + SUBSTRING(A.VOUCHER_DATE, 2, 5) " &
                    "ELSE '19' + A.VOUCHER_DATE END) AS VOUCHER_DATE," &
                    "CONVERT(DATETIME, CASE SUBSTRING(A.BOOK_DATE, 1, 1) " &
                    "WHEN 'A' THEN '200' + SUBSTRING(A.BOOK_DATE, 2, 5) " &
                    "WHEN 'B' THEN '201' + SUBSTRING(A.BOOK_DATE, 2, 5) " &
                    "WHEN 'C' THEN '202' + SUBSTRING(A.BOOK_DATE, 2, 5) " &
                    "WHEN 'D' THEN '203' + SUBSTRING(A.BOOK_DATE, 2, 5) " &
                    "WHEN 'E' THEN '204' + SUBSTRING(A.BOOK_DATE, 2, 5) " &
                    "ELSE '19' + A.BOOK_DATE END) AS BOOK_DATE," &
                    "CASE CURRENCY_CODE WHEN '00' THEN (CAST(A.OPEN_AMOUNT AS MONEY)/" & FMACurrencyDivider(FMACompany) & ") ELSE (CAST(A.OPEN_AMOUNT_CURR AS MONEY)/100) END AS CURRENCY_AMOUNT" &
                    " FROM (" & clsDebtorG04AndMPH.GetG04AndMPHSQL(mdatDbtrStmtAsAtDate, FMACompany) & ") A" &
                    " LEFT JOIN FMAVIEW.T55_VIEW_ALL_CO C ON A.CURRENCY_CODE = C.T55_SHORT_CODE AND SUBSTRING(A.G01_DBKEY ,1,3) = C.T55_CO" &
                    " INNER JOIN FMAVIEW.T90_VIEW W ON SUBSTRING(A.G01_DBKEY, 1, 3) = W.T90_CO ) OI" &
                    " INNER JOIN FMAVIEW.T90_VIEW CP ON OI.COMPANY_NUMBER = CP.T90_CO" &
                    " Group BY OI.COMPANY_NUMBER,	OI.ACCOUNT_NUMBER, OI.CURRENCY_SYMBOL" &
                    " ORDER BY OI.COMPANY_NUMBER, OI.ACCOUNT_NUMBER, OI.CURRENCY_SYMBOL"
        Else
            ' Oracle form of the same grouping, with the T55 lookup written as an outer join using
            ' (+) and home or foreign amounts chosen by DECODE on CURRENCY_CODE "00".
            strSQL = "SELECT OI.ACCOUNT_NUMBER ACC_NO, OI.COMPANY_NUMBER||OI.ACCOUNT_NUMBER ACCOUNT_NUMBER, OI.CURRENCY_SYMBOL, " &
                    "SUM(OI.CURRENCY_AMOUNT) AS CURR_TOTAL, MAX(T90_DECIMAL_POINT) T90_DECIMAL_POINT" &
                    " FROM (SELECT SUBSTR(A.G01_DBKEY ,1,3) COMPANY_NUMBER, SUBSTR(A.G01_DBKEY ,4,7) ACCOUNT_NUMBER," &
                    " DECODE(CURRENCY_CODE,'00',T90_HOME_CURRENCY,C.T55_SYMBOL) CURRENCY_SYMBOL," &
                    " TO_DATE(TRANSLATE(A.VOUCHER_DATE,'ABCDE','01234'),'RRMMDD') AS VOUCHER_DATE," &
                    " TO_DATE(TRANSLATE(A.BOOK_DATE,'ABCDE','01234'),'RRMMDD') AS BOOK_DATE," &
                    " DECODE(CURRENCY_CODE,'00',(A.OPEN_AMOUNT/" & FMACurrencyDivider(FMACompany) & "),(A.OPEN_AMOUNT_CURR/100)) CURRENCY_AMOUNT" &
                    " FROM (" & clsDebtorG04AndMPH.GetG04AndMPHSQL(mdatDbtrStmtAsAtDate, FMACompany) & ")  A, FMAVIEW.T55_VIEW_ALL_CO C,FMAVIEW.T90_VIEW W WHERE SUBSTR(A.G01_DBKEY ,1,3) = C.T55_CO (+) AND A.CURRENCY_CODE = C.T55_SHORT_CODE (+) AND SUBSTR(A.G01_DBKEY, 1, 3) = W.T90_CO) OI,FMAVIEW.T90_VIEW CP WHERE OI.COMPANY_NUMBER = CP.T90_CO GROUP BY OI.COMPANY_NUMBER, OI.ACCOUNT_NUMBER, OI.CURRENCY_SYMBOL ORDER BY OI.COMPANY_NUMBER, OI.ACCOUNT_NUMBER, OI.CURRENCY_SYMBOL"
        End If

        GetSQLDbtrStmtTotals = strSQL
    End Function


    ''' <summary>
    ''' Loads the reminder letterheads and body. With blnPreview, the body is the nine-row sample,
    ''' styled from a stored letter when iLetterId is zero or more. Otherwise it is the live query
    ''' over the accounts in strG01SQL. Afterwards DbtrRmdrDataView and NoRecordsInReminderLetters
    ''' describe the new body, ready for GenerateReminderLetters.
    ''' </summary>
    Public Sub SetDbtrRmdrBodyDataView(ByRef FMACompany As String, Optional ByVal blnPrintLetterheads As Boolean = True, Optional ByRef strTitle As String = "O V E R D U E    A C C O U N T", Optional ByRef strDatePrefix As String = "", Optional ByVal blnSingleAmountColumn As Boolean = False, Optional ByVal iReminderNumber As Integer = 0, Optional ByVal strHeaderText As String = "", Optional ByVal strFooterText As String = "", Optional ByVal strTotalAboveLinesText As String = "", Optional ByVal strTotalBelowLinesText As String = "", Optional ByVal blnPreview As Boolean = True, Optional ByVal iLetterId As Integer = -1, Optional ByRef strG01SQL As String = "", Optional ByVal datAdditionalDate As Date = #1/1/1970#, Optional ByVal strLetterCo As String = "", Optional ByVal iLetterLang As Integer = -1)

        '20091207: bug fix + alignment corrected

        mdvReportHeaders = GetView(GetDocumentLetterheadSQL(FMACompany, "RMDRLTTR", 1, "  ", -1), False)
        ' Headers use graphic type 1 and footers type 0 for document code RMDRLTTR. Both replace
        ' any letterheads previously loaded for statements or purchase orders.
        mdvReportFooters = GetView(GetDocumentLetterheadSQL(FMACompany, "RMDRLTTR", 0, "  ", -1), False)

        If blnPreview Then
            ' For a stored-letter preview, the stored settings overwrite the arguments, with texts
            ' trimmed at the end. SINGLE_AMOUNT_COLUMN becomes a Boolean, and
            ' REMINDER_NUMBER_COLUMN becomes −1 when set and 0 when clear, since CInt(True) is −1.
            ' Because strTitle and strDatePrefix are ByRef, the caller receives the stored title
            ' and date prefix back.
            If iLetterId > -1 Then
                ' The letter has to exist for strLetterCo; indexing row 0 of an empty view throws.
                Dim rcrdReportData As DataRowView = GetView("SELECT * FROM EUROBS.REMINDER_LETTERS WHERE COMPANY = '" & DBString(strLetterCo) & "' AND LETTER_ID = " & iLetterId, False)(0)
                strTitle = rcrdReportData("TITLE").ToString.TrimEnd()
                strDatePrefix = rcrdReportData("DATE_PREFIX").ToString.TrimEnd()
                blnSingleAmountColumn = CBool(rcrdReportData("SINGLE_AMOUNT_COLUMN"))
                iReminderNumber = CInt(CBool(rcrdReportData("REMINDER_NUMBER_COLUMN")))
                strHeaderText = rcrdReportData("HEADER_TEXT").ToString.TrimEnd()
                strFooterText = rcrdReportData("FOOTER_TEXT").ToString.TrimEnd()
                strTotalAboveLinesText = rcrdReportData("TOTAL_ABOVE_LINES_TEXT").ToString.TrimEnd()
                strTotalBelowLinesText = rcrdReportData("TOTAL_BELOW_LINES_TEXT").ToString.TrimEnd()
                iLetterLang = CInt(rcrdReportData("LETTER_LANG").ToString.TrimEnd())


                rcrdReportData = Nothing
            End If
            ' The preview always passes False for the multi-currency option, so every sample line
            ' stays in home currency.
            mdvReportDbtrRmdrBody = GetView(GetSQLDbtrRmdrBodyPreview(FMACompany, blnPrintLetterheads, strTitle, strDatePrefix, blnSingleAmountColumn, iReminderNumber, strHeaderText, strFooterText, strTotalAboveLinesText, strTotalBelowLinesText, False, iLetterLang), False)
        Else
            ' The live path always passes −1 as the letter language; for a stored letter,
            ' LETTER_LANG comes from REMINDER_LETTERS instead. iReminderNumber is reduced to a
            ' flag, so any non-zero value sets REMINDER_NUMBER_COLUMN.
            mdvReportDbtrRmdrBody = GetView(SQLSpecificDB(GetSQLDbtrRmdrBody(strG01SQL, FMACompany, blnPrintLetterheads, strTitle, strDatePrefix, blnSingleAmountColumn, iReminderNumber <> 0, strHeaderText, strFooterText, strTotalAboveLinesText, strTotalBelowLinesText, datAdditionalDate, iLetterId, strLetterCo, -1)), False)
        End If

        ' No rows (for example, no item of this letter selected on any account) sets the flag
        ' True.
        mblnNoRecordsInReminderLetters = (mdvReportDbtrRmdrBody.Count = 0)


    End Sub

    ''' <summary>
    ''' Loads the statement body for the items chosen by strWhere, then checks write access. It
    ''' returns False as soon as one row's account or voucher group is refused. strWhere is spliced
    ''' in after WHERE (Windows) or AND (Oracle) against item alias A, so it cannot be empty;
    ''' DebtorStatementsWhere always yields text, falling back to " 1=2 ". strHaving, when given, is
    ''' appended directly after the GROUP BY key and must begin with a space and HAVING.
    ''' </summary>
    Friend Function SetDbtrStmtBodyDataView(ByRef FMACompany As String, Optional ByVal datAsAtDate As Date = #1/1/1900#,
                        Optional ByVal blnPrintLetterheads As Boolean = True, Optional ByRef strOverdueMarker As String = "",
                        Optional ByVal blnPrintOdueSumry As Boolean = True, Optional ByVal blnPrintOdueSmryInHC As Boolean = True,
                        Optional ByVal blnHidePrintedOnDate As Boolean = False, Optional ByVal blnHideAsAtDate As Boolean = False, Optional ByRef strHeaderText As String = "",
                        Optional ByVal strWhere As String = "", Optional ByVal strHaving As String = "", Optional ByVal blnRefreshAll As Boolean = False) As Boolean
        '20081001 - to correct duplicate row occurences in the BS when using solely the exception report 
        '               the having clause has a default blank value in the amendment

        '20080923 1) fixed roll out of decimal point fix for velvet
        '20080922 1) rollout of decimal point fix for velvet

        '20050810 CHANGES
        ' Totals not segmented by currency in velvet.
        ' Overdue amounts in Home Currency incorrectly reported and totalled in Velvet
        '20050810 END

        '20031126: Make selection of precise line items possible to cater for the requirement to process exceptions.

        ' PR FMANET-134 - moved from GenerateStatements
        '20090504 Change Reporting to VB.Net in FMA Apps
        If mdvReportDbtrStmtTotals Is Nothing Or blnRefreshAll Then

            ' Reached only on first use or with blnRefreshAll. Totals and summary age against
            ' mdatDbtrStmtAsAtDate rather than datAsAtDate, so they follow the date
            ' DebtorStatementsWhere last stored. Each view is built in its own Try. On failure,
            ' the SQL text is shown in a message box and the field keeps its previous value; on a
            ' first load there is none, so the exception is passed on to the caller.
            Try
                mdvReportDbtrStmtTotals = GetView(GetSQLDbtrStmtTotals(FMACompany))
            Catch ex As Exception
                MsgBoxTJ(GetSQLDbtrStmtTotals(FMACompany), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", 0L, "", Nothing, CType(-1, MessageBoxDefaultButton))
                If mdvReportDbtrStmtTotals Is Nothing Then Throw
            End Try
            Try
                mdvReportDbtrStmtSummary = GetView(GetSQLDbtrStmtSummary(FMACompany))
            Catch ex As Exception
                MsgBoxTJ(GetSQLDbtrStmtSummary(FMACompany), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", 0L, "", Nothing, CType(-1, MessageBoxDefaultButton))
                If mdvReportDbtrStmtSummary Is Nothing Then Throw
            End Try

            ' Letterheads for DBTRSTMT are replaced only inside this block. When totals already
            ' exist and blnRefreshAll is False, the header and footer views stay as the last load
            ' left them, which may be another document's.
            mdvReportHeaders = GetView(GetDocumentLetterheadSQL(FMACompany, "DBTRSTMT", 1, "  ", -1))
            mdvReportFooters = GetView(GetDocumentLetterheadSQL(FMACompany, "DBTRSTMT", 0, "  ", -1))

        End If

        '20081006: this routine is optimised in velvet as ESPG04 and ESPG04N are now keyed and indexed by G01_DBKEY
        'To save time it would be best only to seek the records required. For SQL server this is accomplished by joining directly with ESPG01
        'For Oracle the DBtrs internal view (so named because it was used EXCLUSIVELY for debtors[??]) excluded unwanted records. This design has now been pulled.
        ' I have reinstated it here.
        If gApp.HostType = HostTypes.HOST_WINDOWS Then
            ' run ms-sql command compatible version for winders based development
            mdvReportDbtrStmtBody = GetView("SELECT * INTO #TMPG04 FROM (" & clsDebtorG04AndMPH.GetG04AndMPHSQL(datAsAtDate, FMACompany) & ") tmp; " &
                "SELECT OI.ACCOUNT_NUMBER ACC_NO, " &
                "OI.COMPANY_NUMBER, " &
                "OI.ACCOUNT_NUMBER, " &
                "OI.VOUCHER_GROUP, " &
                "OI.VOUCHER_NUMBER, " &
                "OI.BOOK_DATE, " &
                "OI.DUE_DATE, " &
                "OI.""TEXT"", " &
                "OI.REFERENCE, " &
                "OI.CURRENCY_AMOUNT, " &
                "OI.AMOUNT, " &
                "OI.HOME_CURRENCY, " &
                "OI.CURRENCY_SYMBOL, " &
                "OI.CURRENCY_CODE, " &
                "OI.T90_DATE_FORMAT, " &
                "OI.T90_DECIMAL_POINT, " &
                "OI.COMPANY_ACCOUNT_KEY, " &
                "G1H.HOME_COUNTRY, " &
                "'" & DBString(strHeaderText) & "' AS HEADER_TEXT, " &
                -CInt(blnHideAsAtDate) & " AS INCLUDE_AS_AT_DATE, " &
                -CInt(blnHidePrintedOnDate) & " AS INCLUDE_PRINTED_ON_DATE, " &
                "CONT.BOOK_DATES, " &
                "CASE WHEN INCR.AMOUNT > 0 THEN '" & DBString(strOverdueMarker) & "' ELSE NULL END AS OVERDUE_MARKER, " &
                -CInt(blnPrintOdueSmryInHC) & " AS PRINT_ODUE_SMRY_HOME_CURR, " &
                -CInt(blnPrintOdueSumry) & " AS PRINT_ODUE_SMRY, " &
                -CInt(blnPrintLetterheads) & " AS PRINT_LETTERHEADERS, " &
                "TA.TTA_CODE, " &
                "TA.TTA_COUNTRY, " &
                "TA.TTA_POSTCODE_LINE, " &
                "G1.POSTCODE, " &
                "G1.NAME_ADDRESS, " &
                "G1.Name_Address + ISNULL((Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '11' and EUROBS.MASAS.G01_DBKEY = G1.G01_DBKEY),'') + ISNULL((Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '12' and EUROBS.MASAS.G01_DBKEY = G1.G01_DBKEY),'') AS FULL_NAME_ADDRESS, " &
                "g1.POSTCODE_LINE, " &
                "CONVERT(DATETIME,'" & datAsAtDate.Year.ToString("0000") & datAsAtDate.Month.ToString("00") & datAsAtDate.Day.ToString("00") & "',101) AS AS_AT_DATE, " &
                "OI.HOLD AS HOLD, " &
                "OI.ORDAT_SEQUENCE " &
                "FROM ( SELECT SUBSTRING(A.G01_DBKEY ,1,3) AS COMPANY_NUMBER," &
                "SUBSTRING(A.G01_DBKEY ,4,7) AS ACCOUNT_NUMBER," &
                "SUBSTRING(A.G01_DBKEY ,1,10) AS COMPANY_ACCOUNT_KEY," &
                "SUBSTRING(A.G04_SUB_KEY,7,2) AS VOUCHER_GROUP," &
                "SUBSTRING(A.G04_SUB_KEY,9,6) AS VOUCHER_NUMBER," &
                "CONVERT(DATETIME, CASE " &
                "SUBSTRING(A.VOUCHER_DATE, 1, 1) " &
                "WHEN 'A' THEN '200' + SUBSTRING(A.VOUCHER_DATE, 2, 5) " &
                "WHEN 'B' THEN '201' + SUBSTRING(A.VOUCHER_DATE, 2, 5) " &
                "WHEN 'C' THEN '202' + SUBSTRING(A.VOUCHER_DATE, 2, 5) " &
                "WHEN 'D' THEN '203' + SUBSTRING(A.VOUCHER_DATE, 2, 5) " &
                "WHEN 'E' THEN '204' + SUBSTRING(A.VOUCHER_DATE, 2, 5) " &
                "ELSE '19' + A.VOUCHER_DATE " &
                "END) AS VOUCHER_DATE," &
                 "A.ORDAT_SEQUENCE, " &
                "    CONVERT(DATETIME, CASE " &
                "        SUBSTRING(A.BOOK_DATE, 1, 1) " &
                "            WHEN 'A' THEN '200' + SUBSTRING(A.BOOK_DATE, 2, 5) " &
                "            WHEN 'B' THEN '201' + SUBSTRING(A.BOOK_DATE, 2, 5) " &
                "            WHEN 'C' THEN '202' + SUBSTRING(A.BOOK_DATE, 2, 5) " &
                "            WHEN 'D' THEN '203' + SUBSTRING(A.BOOK_DATE, 2, 5) " &
                "            WHEN 'E' THEN '204' + SUBSTRING(A.BOOK_DATE, 2, 5) " &
                "            ELSE '19' + A.BOOK_DATE " &
                "        END) AS BOOK_DATE, " &
                "    CONVERT(DATETIME, CASE " &
                "        WHEN SUBSTRING(A.G04_DATA_1, 19, 6) = '000000' OR A.G04_RECORD_TYPE IN ('97', '98', '99') " &
                "            THEN NULL " &
                "        ELSE CASE SUBSTRING(A.G04_DATA_1, 19, 1) " & "            WHEN 'A' THEN '200' + SUBSTRING(A.G04_DATA_1, 20, 5) " &
                "            WHEN 'B' THEN '201' + SUBSTRING(A.G04_DATA_1, 20, 5) " &
                "            WHEN 'C' THEN '202' + SUBSTRING(A.G04_DATA_1, 20, 5) " &
                "            WHEN 'D' THEN '203' + SUBSTRING(A.G04_DATA_1, 20, 5) " &
                "            WHEN 'E' THEN '204' + SUBSTRING(A.G04_DATA_1, 20, 5) " &
                "            ELSE '19' + SUBSTRING(A.G04_DATA_1, 19, 6) " &
                "        END " &
                "    END) AS DUE_DATE, " &
                "    A.HOLD AS HOLD, " &
                "    SUBSTRING(A.G04_DATA_1,1,12) AS TEXT, " &
                "    CASE SUBSTRING(A.G04_DATA_1,32,1) WHEN 'R' THEN SUBSTRING(A.G04_DATA_1,33,12) ELSE '' END AS REFERENCE, " &
                "    CASE CURRENCY_CODE WHEN '00' THEN (CAST(A.OPEN_AMOUNT AS MONEY)/" & FMACurrencyDivider(FMACompany) & ") ELSE (CAST(A.OPEN_AMOUNT_CURR AS MONEY)/100) END AS CURRENCY_AMOUNT, " &
                "    A.OPEN_AMOUNT AS AMOUNT, " &
                "    T90_HOME_CURRENCY AS HOME_CURRENCY," &
                "    CASE CURRENCY_CODE WHEN '00' THEN T90_HOME_CURRENCY ELSE C.T55_SYMBOL END AS CURRENCY_SYMBOL," &
                "    CASE A.CURRENCY_CODE WHEN '00' THEN '' ELSE A.CURRENCY_CODE END AS CURRENCY_CODE," &
                "    T90_DATE_FORMAT,T90_DECIMAL_POINT " &
                " FROM #TMPG04 A " &
                " LEFT JOIN FMAVIEW.T55_VIEW_ALL_CO C ON SUBSTRING(A.G01_DBKEY ,1,3) = C.T55_CO AND A.CURRENCY_CODE = C.T55_SHORT_CODE " &
                " INNER JOIN FMAVIEW.T90_VIEW W ON SUBSTRING(A.G01_DBKEY, 1, 3) = W.T90_CO " &
                " WHERE " & strWhere & " ) OI " &
                "INNER JOIN EUROBS.ESPG01 G1 ON SUBSTRING(G1.G01_DBKEY,1,10) = OI.COMPANY_NUMBER + OI.ACCOUNT_NUMBER " &
                " INNER JOIN FMAVIEW.TTA_VIEW_ALL_CO TA ON OI.COMPANY_NUMBER = TA.TTA_CO AND G1.COUNTRY = TA.TTA_CODE " &
                " INNER JOIN FMAVIEW.T90_VIEW CP ON OI.COMPANY_NUMBER = CP.T90_CO " &
                " INNER JOIN (SELECT G01_DBKEY, COUNTRY HOME_COUNTRY FROM EUROBS.ESPG01 WHERE SUBSTRING(G01_DBKEY,4,7) = '0000000') G1H ON SUBSTRING(G1H.G01_DBKEY,1,3) = OI.COMPANY_NUMBER " &
                " INNER JOIN EUROBS.STMT_CONTROL CONT ON CONT.COMPANY = OI.COMPANY_NUMBER " &
                " INNER JOIN ( " &
                " SELECT SUBSTRING(A.G01_DBKEY ,1,10) AS COMPANY_ACCOUNT_KEY, SUM(A.OPEN_AMOUNT) AS AMOUNT " &
                " FROM #TMPG04 A " &
                " WHERE " & strWhere & " GROUP BY SUBSTRING(A.G01_DBKEY ,1,10)" & strHaving & ") INCR ON INCR.COMPANY_ACCOUNT_KEY = OI.COMPANY_NUMBER + OI.ACCOUNT_NUMBER " &
                "ORDER BY OI.COMPANY_NUMBER, OI.ACCOUNT_NUMBER, OI.VOUCHER_DATE, OI.VOUCHER_GROUP, OI.VOUCHER_NUMBER, OI.ORDAT_SEQUENCE; DROP TABLE #TMPG04;")
        Else
            ' Each item joins its account record G1 for the address, TTA for the country (an inner
            ' join, so an unknown country code drops the account), G1H for HOME_COUNTRY,
            ' STMT_CONTROL for BOOK_DATES, and INCR, the raw OPEN_AMOUNT summed per account under
            ' the same strWhere. OVERDUE_MARKER gets strOverdueMarker only when that sum exceeds
            ' zero. Accounts removed by strHaving lose all their rows. AMOUNT is the undivided
            ' OPEN_AMOUNT, and −CInt makes each flag 1 for True. This Oracle text also returns
            ' INCR.AMOUNT as BALANCE.
            mdvReportDbtrStmtBody = GetView("SELECT OI.ACCOUNT_NUMBER ACC_NO, OI.COMPANY_NUMBER, OI.ACCOUNT_NUMBER, INCR.AMOUNT AS BALANCE, OI.VOUCHER_GROUP, OI.VOUCHER_NUMBER, OI.BOOK_DATE, " &
                "OI.DUE_DATE, " &
                "FMA_APPS_READ_TRANSLATE(OI.TEXT) TEXT, " &
                "FMA_APPS_READ_TRANSLATE(OI.REFERENCE) REFERENCE, " &
                "OI.CURRENCY_AMOUNT, " &
                "OI.AMOUNT, " &
                "OI.HOME_CURRENCY, " &
                "OI.CURRENCY_SYMBOL, " &
                "OI.CURRENCY_CODE, " &
                "OI.T90_DATE_FORMAT, " &
                "OI.T90_DECIMAL_POINT, " &
                "       OI.COMPANY_ACCOUNT_KEY, G1H.HOME_COUNTRY, " &
                "'" & DBString(strHeaderText) & "' AS HEADER_TEXT, " &
                "" & -CInt(blnHideAsAtDate) & " AS INCLUDE_AS_AT_DATE, " &
                "" & -CInt(blnHidePrintedOnDate) & " AS INCLUDE_PRINTED_ON_DATE, " &
                "CONT.BOOK_DATES, " &
                "CASE WHEN INCR.AMOUNT > 0 THEN '" & DBString(strOverdueMarker) & "' ELSE NULL END AS OVERDUE_MARKER, " &
                "" & -CInt(blnPrintOdueSmryInHC) & " AS PRINT_ODUE_SMRY_HOME_CURR, " &
                "" & -CInt(blnPrintOdueSumry) & " AS PRINT_ODUE_SMRY, " &
                "" & -CInt(blnPrintLetterheads) & " AS PRINT_LETTERHEADERS, TA.TTA_CODE," &
                "       FMA_APPS_READ_TRANSLATE(TA.TTA_COUNTRY) TTA_COUNTRY, TA.TTA_POSTCODE_LINE, " &
                "FMA_APPS_READ_TRANSLATE(G1.POSTCODE) POSTCODE, " &
                "FMA_APPS_READ_TRANSLATE(G1.NAME_ADDRESS) NAME_ADDRESS, " &
                "       FMA_APPS_READ_TRANSLATE(G1.Name_Address || NVL((Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '11' and EUROBS.MASAS.G01_DBKEY = G1.G01_DBKEY),'')|| NVL((Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '12' and EUROBS.MASAS.G01_DBKEY = G1.G01_DBKEY),'')) AS FULL_NAME_ADDRESS, " &
                "g1.POSTCODE_LINE, " &
                "       TO_DATE('" & datAsAtDate.Year.ToString("0000") & datAsAtDate.Month.ToString("00") & datAsAtDate.Day.ToString("00") & "','yyyyMMdd') AS AS_AT_DATE, " &
                "OI.HOLD AS HOLD, " &
                "OI.ORDAT_SEQUENCE " &
                "FROM ( SELECT SUBSTR(A.G01_DBKEY ,1,3) AS COMPANY_NUMBER, " &
                "SUBSTR(A.G01_DBKEY ,4,7) AS ACCOUNT_NUMBER" & " , " &
                "SUBSTR(A.G01_DBKEY ,1,10) AS COMPANY_ACCOUNT_KEY, " &
                "SUBSTR(A.G04_SUB_KEY,7,2) AS VOUCHER_GROUP," &
                "              SUBSTR(A.G04_SUB_KEY,9,6) AS VOUCHER_NUMBER, " &
                "TO_DATE(TRANSLATE(A.VOUCHER_DATE,'ABCDE','01234'),'RRMMDD') AS VOUCHER_DATE, " &
                "TO_DATE(TRANSLATE(A.BOOK_DATE,'ABCDE','01234'),'RRMMDD') AS BOOK_DATE, " &
                "            " &
                "TO_DATE((DECODE(SUBSTR(A.G04_DATA_1,19,6),'000000', NULL,(TRANSLATE(SUBSTR(A.G04_DATA_1,19,6),'ABCDE','01234')))),'RRMMDD') AS DUE_DATE, " &
                "SUBSTR(A.G04_DATA_1,1,12) AS TEXT, " &
                "              " &
                "DECODE(SUBSTR(A.G04_DATA_1,32,1),'R',SUBSTR(A.G04_DATA_1,33,12),'') AS REFERENCE, " &
                "DECODE(CURRENCY_CODE,'00',(A.OPEN_AMOUNT/" & FMACurrencyDivider(FMACompany) & "),(A.OPEN_AMOUNT_CURR/100)) AS CURRENCY_AMOUNT, " &
                "              A.OPEN_AMOUNT AS AMOUNT, T90_HOME_CURRENCY AS HOME_CURRENCY, DECODE(CURRENCY_CODE,'00',T90_HOME_CURRENCY,C.T55_SYMBOL) AS CURRENCY_SYMBOL, " &
                "              DECODE(A.CURRENCY_CODE,'00','',A.CURRENCY_CODE) AS CURRENCY_CODE, T90_DATE_FORMAT, T90_DECIMAL_POINT, A.HOLD AS HOLD, A.ORDAT_SEQUENCE " &
                "FROM (" & clsDebtorG04AndMPH.GetG04AndMPHSQL(datAsAtDate, FMACompany) & ") A, FMAVIEW.T55_VIEW_ALL_CO C, FMAVIEW.T90_VIEW W " &
                "WHERE SUBSTR(A.G01_DBKEY ,1,3) = C.T55_CO (+) " &
                "AND A.CURRENCY_CODE = C.T55_SHORT_CODE (+) " &
                "AND SUBSTR(A.G01_DBKEY, 1, 3) = W.T90_CO AND " & strWhere &
                " ) OI, EUROBS.ESPG01 G1, FMAVIEW.TTA_VIEW_ALL_CO TA, FMAVIEW.T90_VIEW CP, " &
                "(SELECT G01_DBKEY, COUNTRY HOME_COUNTRY FROM EUROBS.ESPG01) G1H, EUROBS.STMT_CONTROL CONT, ( SELECT SUBSTR(A.G01_DBKEY ,1,10) AS COMPANY_ACCOUNT_KEY, " &
                "SUM(A.OPEN_AMOUNT) AS AMOUNT " &
                "FROM (" & clsDebtorG04AndMPH.GetG04AndMPHSQL(datAsAtDate, FMACompany) & ") A " &
                "WHERE " & strWhere & " GROUP BY SUBSTR(A.G01_DBKEY ,1,10) " & strHaving & " ) INCR " &
                "WHERE OI.COMPANY_NUMBER = CP.T90_CO " &
                "AND CONT.COMPANY = OI.COMPANY_NUMBER " &
                "AND G1.G01_DBKEY LIKE OI.COMPANY_NUMBER||OI.ACCOUNT_NUMBER||'%' " &
                "AND G1H.G01_DBKEY LIKE OI.COMPANY_NUMBER||'0000000%' " &
                "AND OI.COMPANY_NUMBER = TA.TTA_CO " &
                "AND G1.COUNTRY = TA.TTA_CODE " &
                "AND INCR.COMPANY_ACCOUNT_KEY = OI.COMPANY_NUMBER||OI.ACCOUNT_NUMBER " &
                "ORDER BY OI.COMPANY_NUMBER, OI.ACCOUNT_NUMBER, OI.VOUCHER_DATE, OI.VOUCHER_GROUP, OI.VOUCHER_NUMBER, OI.ORDAT_SEQUENCE")

        End If


        ' Every loaded row's account number is tested against the user's LEDG classifications, and
        ' its voucher group against BOOK classifications, with access code "W". Blank values are
        ' never refused. The first refusal returns False at once, but mdvReportDbtrStmtBody keeps
        ' the loaded rows, so only the return value carries the refusal. An empty body returns
        ' True. Both classification views are fetched once and disposed by Using on every exit,
        ' including Exit Function.
        Using dvLedgerSecurity As DataView = GetUserSecurityClassifications("LEDG", FMACompany)
            Using dvBookSecurity As DataView = GetUserSecurityClassifications("BOOK", FMACompany)
                For lngCounter As Integer = 0 To mdvReportDbtrStmtBody.Count - 1
                    If CNullStr(mdvReportDbtrStmtBody(lngCounter)("ACCOUNT_NUMBER")).Length > 0 And Not IsAccountRangeAllowed("LEDG", FMACompany, CNullStr(mdvReportDbtrStmtBody(lngCounter)("ACCOUNT_NUMBER")), "W", dvLedgerSecurity) Then
                        SetDbtrStmtBodyDataView = False    ' Not allowed
                        Exit Function
                    End If
                    If CNullStr(mdvReportDbtrStmtBody(lngCounter)("VOUCHER_GROUP")).Length > 0 And Not IsAccountRangeAllowed("BOOK", FMACompany, CNullStr(mdvReportDbtrStmtBody(lngCounter)("VOUCHER_GROUP")), "W", dvBookSecurity) Then
                        SetDbtrStmtBodyDataView = False    ' Not allowed
                        Exit Function
                    End If
                Next
            End Using
        End Using

        SetDbtrStmtBodyDataView = True ' Allowed

    End Function

    ''' <summary>
    ''' Replaces each [%Tag%] placeholder in a C1Report with its LGS translation for
    ''' TranslationCulture. Section OnPrint and OnFormat scripts are rewritten directly. Field texts
    ''' are left as they are; instead, the section's OnPrint gains a statement that swaps the
    ''' placeholder at print time. SetFMADocumentLanguage runs before any lookup. Subreports are not
    ''' visited here; LoadReport calls this method for each one.
    ''' </summary>
    Public Sub SetReportLanguage(ByRef Report As C1.C1Report.C1Report, ByRef FMACompany As String, Optional ByRef TranslationCulture As System.Globalization.CultureInfo = Nothing)
        SetFMADocumentLanguage(FMACompany)
        'PR FMANET-506 Correct translations in C1Reports
        Dim intSectionCount As Integer
        Dim intCount As Integer
        Dim intFieldCount As Integer
        Dim intFieldCharacter As Integer
        Dim strField As String
        Dim strFieldName As String
        Dim strTagValue As String
        Dim strOnPrintFieldString As String

        With Report
            For intSectionCount = 0 To .Sections.Count - 1

                With .Sections(intSectionCount)
                    ''''''''''''''''''''''
                    ' OnPrint Translation:
                    '   Firstly remove quotes:
                    strOnPrintFieldString = Replace(.OnPrint, ControlChars.Quote, "")

                    ' The scan runs over a copy with double quotes removed, so a tag inside a
                    ' quoted script literal is found like any other. The replacement then works on
                    ' the real script by tag text, not by position, so the removed quotes do not
                    ' shift anything.
                    intCount = 1
                    'Loop through the on print string seeking out all tags of the form: [%TagName%]
                    Do While intCount <> Len(strOnPrintFieldString)
                        ' The loop ends when intCount equals the copy's length. When no further
                        ' "[%" is found, intCount is set to that length. An empty script ends
                        ' after one pass with intCount 0.
                        If InStr(intCount, strOnPrintFieldString, "[%") <> 0 Then

                            ' For the copy "x[%ab%]", "[%" is at 2 and "%]" at 6. So
                            ' intFieldCharacter = 6 + 1 − 2 = 5, strTagValue = Mid(s, 2, 6) =
                            ' "[%ab%]" and strField = Mid(s, 4, 2) = "ab". intCount then moves to
                            ' 8, past the tag.
                            intFieldCharacter = InStr(intCount, strOnPrintFieldString, "%]") + 1 - InStr(intCount, strOnPrintFieldString, "[%")
                            strTagValue = Mid(strOnPrintFieldString, InStr(intCount, strOnPrintFieldString, "[%"), intFieldCharacter + 1)
                            strField = Mid(strOnPrintFieldString, InStr(intCount, strOnPrintFieldString, "[%") + 2, intFieldCharacter - 3)

                            ' Replace swaps every occurrence of the tag at once. If the copy holds
                            ' the same tag again, the later pass finds nothing left to change in
                            ' the real script, but LGS is still called.
                            .OnPrint = Replace(.OnPrint, strTagValue, LGS(strField, , , , , , , TranslationCulture))

                            intCount = InStr(intCount, strOnPrintFieldString, "%]") + 2                  'Count past the tag value and carry on
                        Else
                            intCount = Len(strOnPrintFieldString)
                        End If
                    Loop

                    '''''''''''''''''''''
                    ' OnFormat Translation:
                    '   Firstly remove quotes:
                    strOnPrintFieldString = Replace(.OnFormat, ControlChars.Quote, "")

                    intCount = 1
                    'Loop through the on Print string seeking out all tags of the form: [%TagName%]
                    Do While intCount <> Len(strOnPrintFieldString)
                        If InStr(intCount, strOnPrintFieldString, "[%") <> 0 Then

                            intFieldCharacter = InStr(intCount, strOnPrintFieldString, "%]") + 1 - InStr(intCount, strOnPrintFieldString, "[%")
                            strTagValue = Mid(strOnPrintFieldString, InStr(intCount, strOnPrintFieldString, "[%"), intFieldCharacter + 1)
                            strField = Mid(strOnPrintFieldString, InStr(intCount, strOnPrintFieldString, "[%") + 2, intFieldCharacter - 3)

                            ' Double quotes in the translation are doubled because the text lands
                            ' inside a quoted script string: a translation reading say "hi" is
                            ' inserted as say ""hi"".
                            .OnFormat = Replace(.OnFormat, strTagValue, LGS(strField, , , , , , , TranslationCulture).Replace(ControlChars.Quote, ControlChars.Quote & ControlChars.Quote))

                            intCount = InStr(intCount, strOnPrintFieldString, "%]") + 2                  'Count past the tag value and carry on
                        Else
                            intCount = Len(strOnPrintFieldString)
                        End If
                    Loop

                    ' For each tag in a field's text, a statement of the form Name.Text =
                    ' Replace(Name.Text,"[%tag%]","translation") is appended to the section's
                    ' OnPrint. A field lblTotal holding [%litTotal%] thus adds a Replace on
                    ' lblTotal.Text with the translation of litTotal, run each time the section
                    ' prints.
                    For intFieldCount = 0 To .Fields.Count - 1
                        strOnPrintFieldString = Report.Sections(intSectionCount).Fields(intFieldCount).Text
                        strFieldName = Report.Sections(intSectionCount).Fields(intFieldCount).Name

                        ''''''''''''''''''''''
                        ' OnPrint Translation:
                        '   Firstly remove quotes:
                        strOnPrintFieldString = Replace(strOnPrintFieldString, ControlChars.Quote, "")

                        intCount = 1
                        'Loop through the on print string seeking out all tags of the form: [%TagName%]
                        Do While intCount <> Len(strOnPrintFieldString)
                            If InStr(intCount, strOnPrintFieldString, "[%") <> 0 Then

                                intFieldCharacter = InStr(intCount, strOnPrintFieldString, "%]") + 1 - InStr(intCount, strOnPrintFieldString, "[%")
                                strTagValue = Mid(strOnPrintFieldString, InStr(intCount, strOnPrintFieldString, "[%"), intFieldCharacter + 1)
                                strField = Mid(strOnPrintFieldString, InStr(intCount, strOnPrintFieldString, "[%") + 2, intFieldCharacter - 3)

                                ' Quotes in the translation are doubled so it remains a single
                                ' string literal inside the generated statement.
                                .OnPrint = .OnPrint + vbCrLf + strFieldName + ".Text = Replace(" + strFieldName + ".Text,""" + strTagValue + """,""" + LGS(strField, , , , , , , TranslationCulture).Replace(ControlChars.Quote, ControlChars.Quote & ControlChars.Quote) + """)"

                                intCount = InStr(intCount, strOnPrintFieldString, "%]") + 2                  'Count past the tag value and carry on
                            Else
                                intCount = Len(strOnPrintFieldString)
                            End If
                        Loop

                    Next

                End With
            Next
        End With

    End Sub

    ''' <summary>
    ''' Loads the report definition named ReportName from an XML string, translates it and the
    ''' subreports of its top-level fields, and clears their connection strings so they do not query
    ''' a database themselves. The data arrives afterwards as DataView recordsets from
    ''' SetDbtrStmtData, SetDbtrRmdrData or SetFennofenDocData.
    ''' </summary>
    Public Sub LoadReport(ByRef Report As C1.C1Report.C1Report, ByRef XMLString As String, ByRef ReportName As String, ByRef FMACompany As String, Optional ByRef TranslationCulture As System.Globalization.CultureInfo = Nothing)

        Dim objXmlDoc As New System.Xml.XmlDocument
        Dim lngFieldCount As Integer

        ' LoadXml throws on malformed XML before anything is loaded into Report.
        objXmlDoc.LoadXml(XMLString)
        Report.Load(objXmlDoc, ReportName)

        Call SetReportLanguage(Report, FMACompany, TranslationCulture)

        Report.DataSource.ConnectionString = ""
        For lngFieldCount = 0 To Report.Fields.Count - 1
            If Not Report.Fields(lngFieldCount).Subreport Is Nothing Then

                Call SetReportLanguage(Report.Fields(lngFieldCount).Subreport, FMACompany, TranslationCulture)

                Report.Fields(lngFieldCount).Subreport.DataSource.ConnectionString = ""
            End If
        Next


    End Sub


    ''' <summary>
    ''' Binds the statement views to subreport fields srptHeader, srptFooter, srptCurrencyTotal and
    ''' srptOverdueSummary and to the main body; the layout has to contain those fields. Views that
    ''' were never loaded are bound as Nothing.
    ''' </summary>
    Public Sub SetDbtrStmtData(ByRef Report As C1.C1Report.C1Report)
        With Report
            .Fields("srptHeader").Subreport.DataSource.Recordset = mdvReportHeaders
            .Fields("srptFooter").Subreport.DataSource.Recordset = mdvReportFooters
            .Fields("srptCurrencyTotal").Subreport.DataSource.Recordset = mdvReportDbtrStmtTotals
            .Fields("srptOverdueSummary").Subreport.DataSource.Recordset = mdvReportDbtrStmtSummary
            .DataSource.Recordset = mdvReportDbtrStmtBody
        End With
    End Sub
    ''' <summary>
    ''' Reminder layouts bind only the letterhead subreports and the body; SetDbtrRmdrBodyDataView
    ''' has to have loaded the body first.
    ''' </summary>
    Public Sub SetDbtrRmdrData(ByRef Report As C1.C1Report.C1Report)
        With Report
            .Fields("srptHeader").Subreport.DataSource.Recordset = mdvReportHeaders
            .Fields("srptFooter").Subreport.DataSource.Recordset = mdvReportFooters
            .DataSource.Recordset = mdvReportDbtrRmdrBody
        End With
    End Sub

    ''' <summary>
    ''' Purchase order layouts name their letterhead subreports SubHeaders and SubFooters.
    ''' SetFennofenDocBodyDataView loads all three views for one order, so it runs first.
    ''' </summary>
    Public Sub SetFennofenDocData(ByRef Report As C1.C1Report.C1Report)
        With Report
            .Fields("SubHeaders").Subreport.DataSource.Recordset = mdvReportHeaders
            .Fields("SubFooters").Subreport.DataSource.Recordset = mdvReportFooters
            .DataSource.Recordset = mdvReportFennofenDocBody
        End With
    End Sub

    ''' <summary>
    ''' Renders a statement: shows or hides the letterheads, applies strWhere as a DataView
    ''' RowFilter to the totals, summary and body, binds them, and delivers the result in the chosen
    ''' mode. strWhere uses DataView filter syntax, not SQL. ACC_NO, the bare account number, is the
    ''' column all three views share, so "ACC_NO = '9001520'" narrows all three to one account. An
    ''' empty strWhere shows every row. All five views must already be loaded.
    ''' </summary>
    Public Sub GenerateReport(ByRef Report As C1.C1Report.C1Report,
                        ByVal drmRenderMode As DocRenderMode,
                        ByRef strCompany As String,
                        Optional ByRef strWhere As String = "",
                        Optional ByVal blnPrintLetterheads As Boolean = True)

        If blnPrintLetterheads Then
            mdvReportHeaders.RowFilter = ""
            mdvReportFooters.RowFilter = ""
        Else
            ' A RowFilter of "1=2" matches no row, so the letterhead subreports print empty while
            ' keeping their columns; an empty filter shows all rows again.
            mdvReportHeaders.RowFilter = "1=2"
            mdvReportFooters.RowFilter = "1=2"
        End If

        ' The filters stay on the views after rendering. The next call replaces them, and anything
        ' reading these views in between sees only the filtered rows.
        mdvReportDbtrStmtTotals.RowFilter = strWhere
        mdvReportDbtrStmtSummary.RowFilter = strWhere
        mdvReportDbtrStmtBody.RowFilter = strWhere

        SetDbtrStmtData(Report)

        Select Case drmRenderMode

            Case DocRenderMode.drmShowPDF
                Call Report.Render()
            ' The PDF always goes to gstrAttachFilePath, so successive statements rendered this
            ' way write to the same path, one after another.
            Case DocRenderMode.drmToFile
                Report.C1Document.Outlines.Clear()
                Report.RenderToFile(gstrAttachFilePath, C1.C1Report.FileFormatEnum.PDF)

            ' Printing uses the PrinterSettings held on the report's Document.
            Case DocRenderMode.drmPrintDirectly
                Report.C1Document.Print(Report.Document.PrinterSettings, False)

        End Select

    End Sub 'GenerateReport

    ''' <summary>
    ''' Delivers reminder letters the same way GenerateReport delivers statements, with strWhere as
    ''' a RowFilter on the reminder body only. The header and footer views are not touched here, so
    ''' they keep whatever RowFilter they last had.
    ''' </summary>
    Public Sub GenerateReminderLetters(ByRef report As C1.C1Report.C1Report, ByVal drmRenderMode As DocRenderMode, Optional ByRef strWhere As String = "")
        mdvReportDbtrRmdrBody.RowFilter = strWhere
        SetDbtrRmdrData(report)
        Select Case drmRenderMode
            Case DocRenderMode.drmShowPDF
                Call report.Render()
            Case DocRenderMode.drmToFile
                report.C1Document.Outlines.Clear()
                report.RenderToFile(gstrAttachFilePath, C1.C1Report.FileFormatEnum.PDF)
            Case DocRenderMode.drmPrintDirectly
                report.C1Document.Print(report.Document.PrinterSettings, False)
        End Select


    End Sub 'GenerateReminderLetter

    ''' <summary>
    ''' Builds the SQL condition over item alias A that selects statement items: the debtor ledgers
    ''' of FMACompany, optionally narrowed to up to four accounts or ranges and to a credit type. It
    ''' also stores datAsAtDate and, unless blnProduceDocs is True, rebuilds the summary and totals
    ''' when that date changes. The result is meant as strWhere for SetDbtrStmtBodyDataView and is
    ''' never empty.
    ''' </summary>
    Public Function DebtorStatementsWhere(ByRef FMACompany As String, Optional ByRef strCreditType As String = "",
            Optional ByRef strAccounts_1 As String = "", Optional ByRef strAccounts_2 As String = "",
            Optional ByRef strAccounts_3 As String = "", Optional ByRef strAccounts_4 As String = "",
            Optional ByVal dblAccountBalance As Double = -1, Optional ByVal datAsAtDate As Date = #1/1/1900#,
            Optional ByVal blnProduceDocs As Boolean = False) As String

        Dim strWhere As String = ""
        Dim strAccountsWhere As String
        Dim intX As Integer

        ' If a sp is producing statements in a background thread and simultaneously we are creating stuff for the next button,
        ' we need to prevent the summary and headers being rendered over each other or (worse) if the asat date is different,
        ' for the two sps, we avoid constantly flipping the asat date of the gData from one to the other too.
        ' so . . .  
        ' stmtdialog does the backup check which tells everyone that the doc is not getting cached. and
        ' if the asat date is different from what it was last time then we need to recreate the summary view
        ' otherwise the last created will suffice 
        If Not mdatDbtrStmtAsAtDate = datAsAtDate Then

            ' With blnProduceDocs True, the date is stored but the summary and totals stay as they
            ' were until SetDbtrStmtBodyDataView rebuilds them.
            mdatDbtrStmtAsAtDate = datAsAtDate

            If Not blnProduceDocs Then

                mdvReportDbtrStmtSummary = GetView(GetSQLDbtrStmtSummary(FMACompany), False)   ' GetView is a common buffer that allocates next vacant buffer for 'Get' caller hence it is essential that we do any 'recursive' caller ie GetView within GetView - first.
                mdvReportDbtrStmtTotals = GetView(GetSQLDbtrStmtTotals(FMACompany), False)

            End If

        End If   ' avoid recreating the headers as the asat date hasnt changed

        ' Ledgers 1 to 9 are tested, with the ledger taken from the fourth character of G01_DBKEY.
        ' If ledgers 1 and 3 are debtor ledgers, the loop yields " SUBSTR(A.G01_DBKEY,4,1) IN
        ' ('1','3'", and the closing parenthesis is added afterwards.
        For intX = 1 To 9

            If FMALedgerType(intX, FMACompany) = LedgerTypes.LEDGER_TYPE_DEBTORS Then
                If strWhere.Length = 0 Then
                    strWhere = " SUBSTR(A.G01_DBKEY,4,1) IN ('" & intX.ToString & "'"
                Else
                    strWhere &= ",'" & intX.ToString & "'"
                End If
            End If

        Next

        If strWhere.Length > 0 Then
            strWhere &= ")"
        Else
            ' No debtor ledger gives " 1=2 ", which keeps the condition valid SQL but matches no
            ' item.
            strWhere = " 1=2 "
        End If

        strAccountsWhere = ""
        ' Each of the four account arguments adds at most one term. The terms are ORed together
        ' and the group is ANDed onto the ledger test. Both tests read position 4 of G01_DBKEY, so
        ' an account whose first digit is not a debtor ledger is never selected.
        For intX = 1 To 4
            Dim strAccountRange As String = ""
            Dim strAccountRanges As String = ""

            Select Case intX
                Case 1 : strAccountRange = strAccounts_1
                Case 2 : strAccountRange = strAccounts_2
                Case 3 : strAccountRange = strAccounts_3
                Case 4 : strAccountRange = strAccounts_4
            End Select

            ' Seven characters select one account. Fifteen characters hold two seven-character
            ' numbers at positions 1 and 9, with any separator at 8, e.g. "1000000-1999999" gives
            ' an inclusive range. Any other length, including empty, adds nothing.
            If Len(strAccountRange) = 7 Then ' PR FMANET-1010 Use debtor account number not client 
                strAccountRanges = strAccountRanges & "(SUBSTR(A.G01_DBKEY,4,7) = '" & DBString(strAccountRange) & "')"
            ElseIf Len(strAccountRange) = 15 Then
                ' The ends are compared as strings and the range is written low to high either way
                ' round, so "1999999-1000000" selects the same accounts. Equal ends take the Else
                ' branch and select that single account.
                If Mid(strAccountRange, 1, 7) < Mid(strAccountRange, 9, 7) Then
                    strAccountRanges = strAccountRanges & "(SUBSTR(A.G01_DBKEY,4,7) >= '" & DBString(Mid(strAccountRange, 1, 7)) & "' AND SUBSTR(A.G01_DBKEY,4,7) <= '" & DBString(Mid(strAccountRange, 9, 7)) & "')"
                Else
                    strAccountRanges = strAccountRanges & "(SUBSTR(A.G01_DBKEY,4,7) <= '" & DBString(Mid(strAccountRange, 1, 7)) & "' AND SUBSTR(A.G01_DBKEY,4,7) >= '" & DBString(Mid(strAccountRange, 9, 7)) & "')"
                End If
            End If
            If strAccountRanges.Length > 0 Then
                If strAccountsWhere.Length = 0 Then
                    strAccountsWhere = strAccountRanges
                Else
                    strAccountsWhere = strAccountsWhere & " OR " & strAccountRanges
                End If
            End If
        Next intX
        '20100203: simplify account range logic.

        If strAccountsWhere.Length > 0 Then
            If strWhere.Length > 0 Then strWhere = strWhere & " AND"
            strWhere = strWhere & " (" & strAccountsWhere & ")"
        End If

        ' An empty strCreditType adds no filter. A value made only of spaces selects accounts
        ' whose POSTINGS_LCP_LY is NULL; any other value is trimmed and matched exactly, so " B "
        ' matches "B". The subquery compares only the seven-character account part of G01_DBKEY.
        If Len(strCreditType) > 0 Then
            If strCreditType.Trim.Length = 0 Then
                strWhere = strWhere & " AND SUBSTR(A.G01_DBKEY,4,7) IN (SELECT SUBSTR(G01_DBKEY,4,7) FROM EUROBS.ESPG01 WHERE POSTINGS_LCP_LY IS NULL)"
            Else
                strWhere = strWhere & " AND SUBSTR(A.G01_DBKEY,4,7) IN (SELECT SUBSTR(G01_DBKEY,4,7) FROM EUROBS.ESPG01 WHERE POSTINGS_LCP_LY = '" & DBString(strCreditType.Trim) & "')"
            End If
        End If

        DebtorStatementsWhere = strWhere

    End Function

    ''' <summary>
    ''' Turns the first column of every row in dvAccounts into an IN list on the account part of
    ''' OI.G01_DBKEY. Rows "9001520" and "9001530" give " AND SUBSTR(OI.G01_DBKEY,4,7) IN
    ''' ('9001520','9001530')". The leading AND means the result is appended to an existing
    ''' condition. An empty view returns an empty string, which adds no restriction.
    ''' </summary>
    Public Function DebtorStatementsWhereFromAccountsDataView(ByRef strCompany As String, ByRef dvAccounts As DataView) As String

        Dim strWhere As String = ""
        Dim lngCounter As Long

        For lngCounter = 0& To dvAccounts.Count - 1&
            If strWhere.Length = 0 Then
                strWhere = " AND SUBSTR(OI.G01_DBKEY,4,7) IN ('" & DBString(dvAccounts(CInt(lngCounter))(0).ToString) & "'"
            Else
                strWhere &= ",'" & DBString(dvAccounts(CInt(lngCounter))(0).ToString) & "'"
            End If
        Next lngCounter
        If strWhere.Length > 0 Then strWhere &= ")"


        DebtorStatementsWhereFromAccountsDataView = strWhere

    End Function

    ''' <summary>
    ''' Loads the letterheads and body for purchase order PO_Id, returns the order's PO_LANGUAGE
    ''' through iLanguage, and returns True when the order has at least one line. Headers and
    ''' footers come from one SQL template whose #HeaderValue# is replaced with graphic type 1 and
    ''' then 0.
    ''' </summary>
    Public Function SetFennofenDocBodyDataView(Company As String, PO_Id As Integer, ByRef iLanguage As Integer) As Boolean

        ' The inner TOP 1 ranks purpose "FENNOFEN" above "DEFAULT", so a company with both uses FENNOFEN
        ' and one with only DEFAULT falls back to it. GRA is then joined back to FMA_LETTERHEADS
        ' to return every graphic row of the chosen company, purpose and type, with LANGUAGE fixed
        ' at −1. A company with neither purpose gives an empty view.
        Dim strHeaderSQL As String = ""

        ' formed as blockquote (LH) joined onto most recent creation datetime from gra after filtering on pm column 
        strHeaderSQL = "SELECT CAST(LH.COMPANY AS CHAR(3)) COMPANY, " &
                "CAST(-1 AS NUMERIC(3)) LANGUAGE, " &
                "CAST(LH.GRAPHIC_TYPE AS NUMERIC(1)) AS HEADER, " &
                "LH.GRAPHIC GRAPHIC " &
                "FROM (SELECT * FROM (SELECT TOP 1 Company, Purpose, GRAPHIC_TYPE FROM EUROBS.FMA_LETTERHEADS WHERE PURPOSE IN ('FENNOFEN','DEFAULT') AND COMPANY = '" & DBString(Company) & "' AND GRAPHIC_TYPE = #HeaderValue# ORDER BY " &
                "CASE PURPOSE WHEN 'FENNOFEN' THEN 0 WHEN 'DEFAULT' THEN 1 ELSE NULL END ASC) HDR) GRA LEFT JOIN " &
                "EUROBS.FMA_LETTERHEADS LH ON GRA.COMPANY = LH.COMPANY AND GRA.PURPOSE = LH.PURPOSE AND " &
                "GRA.GRAPHIC_TYPE = LH.GRAPHIC_TYPE"

        mdvReportHeaders = GetView(strHeaderSQL.Replace("#HeaderValue#", "1"), False)

        mdvReportFooters = GetView(strHeaderSQL.Replace("#HeaderValue#", "0"), False)

        mdvReportFennofenDocBody = GetView(GetSQLFennofenDocBodyPreview(CStr(PO_Id)), False)

        ' The language is read by order id and converted with CInt into the ByRef iLanguage.
        iLanguage = CInt(GetField("SELECT PO_LANGUAGE FROM FENNOFEN.V_PURCH_ORDER_DETAIL WHERE PURCH_ORDER_ID = '" & PO_Id & "'", False))

        ' The body query inner-joins the order to its lines, so an order without lines gives no
        ' rows and returns False.
        SetFennofenDocBodyDataView = mdvReportFennofenDocBody.Count > 0    ' Allowed

    End Function

    ''' <summary>
    ''' Builds the purchase order body: one row per order line, each repeating the order header,
    ''' ordered by PO_LINE_ID. Text columns go through FENNOFEN.FENNOFEN_READ_TRANSLATE, while numbers and
    ''' dates are returned as stored; BUYER_CC is exposed as PO_LOCATION and SUPPLIER_ACCOUNT as
    ''' ACCOUNT. PO_ID is embedded as a quoted literal after DBString.
    ''' </summary>
    Public Function GetSQLFennofenDocBodyPreview(PO_ID As String) As String

        Dim strSQL As String

        strSQL = "Select " &
                "FENNOFEN.FENNOFEN_READ_TRANSLATE(O.SUPPLIER_ADDRESS) as SUPPLIER_ADDRESS," &
                "FENNOFEN.FENNOFEN_READ_TRANSLATE(O.DELIVERY_ADDRESS) as DELIVERY_ADDRESS," &
                "FENNOFEN.FENNOFEN_READ_TRANSLATE(O.CONTACT_NAME) as CONTACT_NAME," &
                "FENNOFEN.FENNOFEN_READ_TRANSLATE(O.BUYER_NAME) as BUYER_NAME," &
                "FENNOFEN.FENNOFEN_READ_TRANSLATE(O.BUYER_EMAIL) as BUYER_EMAIL," &
                "FENNOFEN.FENNOFEN_READ_TRANSLATE(O.INVOICE_ADDRESS) as INVOICE_ADDRESS," &
                "FENNOFEN.FENNOFEN_READ_TRANSLATE(O.PO_HEADING) as PO_HEADING," &
                "FENNOFEN.FENNOFEN_READ_TRANSLATE(O.SUPPLIER_REF) as SUPPLIER_REF," &
                "FENNOFEN.FENNOFEN_READ_TRANSLATE(O.CURRENCY_CODE) as CURRENCY_CODE," &
                "O.PO_NUMBER, " &
                "O.BUYER_CC PO_LOCATION, " &
                "O.REQUIRED_DATE, " &
                "O.BUYER_TEL,O.BUYER_MOBILE, " &
                "O.BUYER_FAX, " &
                "O.SUPPLIER_ACCOUNT ACCOUNT, " &
                "O.PO_DATE, " &
                "O.PO_STATUS," &
                "FENNOFEN.FENNOFEN_READ_TRANSLATE(L.NARRATIVE) as NARRATIVE," &
                "FENNOFEN.FENNOFEN_READ_TRANSLATE(L.SUPPLIER_CODE) as SUPPLIER_CODE," &
                "L.ORDERED_QTY, " &
                "L.UNIT_PRICE, " &
                "L.ORDERED_VALUE" &
                " FROM FENNOFEN.V_PURCH_ORDER_DETAIL O" &
                " INNER JOIN FENNOFEN.V_PURCH_ORDER_LINES_DOC L" &
                " ON O.PURCH_ORDER_ID = L.PURCH_ORDER_ID WHERE O.PURCH_ORDER_ID = '" & DBString(PO_ID) & "'" &
                " order by L.PO_LINE_ID"

        GetSQLFennofenDocBodyPreview = strSQL

    End Function

End Class
