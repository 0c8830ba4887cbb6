Imports C1.C1Excel
Imports System.Data.SqlClient
Imports TJPDFViewer
Imports System.ComponentModel
Imports LanriTra.modSpreadsheetImport

''' <summary>
''' Loads a chosen .xlsx workbook, finds the sheet whose first column holds the "Voucher Group"
''' heading, and turns each row below it into inserts into the FMAIF sales invoice staging tables,
''' all in one SQL transaction. The Shown handler reopens the file dialog until the user cancels or
''' WriteRecordsToDatabase returns True. That function validates cells through the column
''' dictionary, groups them per table and inserts them, carrying invoice, line and posting counters
''' across rows. It then reconciles totals, drops zero-value invoices, rejects hash matches with
''' pending invoices, sets header tax codes and commits, with all SQL sharing msqlcon.
''' </summary>
Public Class frmSalesInvoiceIFSpreadsheetImport

    ''' <summary>
    ''' Opened in WriteRecordsToDatabase just before the transaction begins; the entity inserts,
    ''' ValidateAndUpdateTotals, InvoiceAleadyOnInterface and the tax update all run on this
    ''' connection inside that transaction, so they see the uncommitted rows.
    ''' </summary>
    Private msqlcon As SqlConnection
    ''' <summary>
    ''' Filled by LoadExcelFile and disposed after a commit, after an import error, or when loading
    ''' fails.
    ''' </summary>
    Private mExcelBook As C1XLBook = New C1XLBook()
    ''' <summary>
    ''' Keyed by the exact spreadsheet heading; rebuilt by CreateColumnDictionary at the start of
    ''' each import, so every FieldIndex starts unset and is then filled from the chosen sheet's
    ''' header row.
    ''' </summary>
    Private mdicExcelColumns As Dictionary(Of String, clsColumnInfo)
    ''' <summary>
    ''' Assigned only while more than one sheet qualifies; its DialogClosed handler sets it back to
    ''' Nothing, which is what ends the wait loop in WriteRecordsToDatabase.
    ''' </summary>
    Private WithEvents mXLSheetsSelection As frmExcelSheets
    ''' <summary>
    ''' An intStartRow of -1 means no sheet has been chosen yet.
    ''' </summary>
    Private mXLSheetToProcess As XLSheetInfo = New XLSheetInfo(-1, Nothing)
    Private mstrFMAMenuNumber As String = ""

    Private mblnOnlyPrintInvoices As Boolean
    Private mblnPreventAmountEdit As Boolean
    Private mblnAutoSendEmails As Boolean
    Private mblnImportAllInvoices As Boolean = False
    Private mblnEnableContinueProcessingPrompt As Boolean = False

#Region "Properties"

    Public Property FMAMenuNumber As String
        Get
            Return mstrFMAMenuNumber
        End Get
        Set(value As String)
            mstrFMAMenuNumber = value
        End Set
    End Property

    ''' <summary>
    ''' Company code used for every lookup and insert: the first three characters of
    ''' AccessibleDescription when the caller has set it, otherwise the company configured for the
    ''' SINVIF function. A description set by the caller must therefore be at least three characters
    ''' long.
    ''' </summary>
    Friend ReadOnly Property FMACompany As String
        Get
            If Me.AccessibleDescription Is Nothing Then
                Return FMAClient_Interface.GetFMACompanyForFMAFunction("SINVIF")
            Else
                Return Me.AccessibleDescription.Substring(0, 3)
            End If
        End Get
    End Property

    Public Property OnlyPrintInvoices As Boolean
        Get
            Return mblnOnlyPrintInvoices
        End Get
        Set(value As Boolean)
            mblnOnlyPrintInvoices = value
        End Set
    End Property

    Public Property ImportAllInvoices As Boolean
        Get
            Return mblnImportAllInvoices
        End Get
        Set(value As Boolean)
            mblnImportAllInvoices = value
        End Set
    End Property

    Public Property PreventAmountEdit As Boolean
        Get
            Return mblnPreventAmountEdit
        End Get
        Set(value As Boolean)
            mblnPreventAmountEdit = value
        End Set
    End Property

    Public Property AutoSendEmails As Boolean
        Get
            Return mblnAutoSendEmails
        End Get
        Set(value As Boolean)
            mblnAutoSendEmails = value
        End Set
    End Property

    ''' <summary>
    ''' When True, the user is asked after a successful commit whether to continue to processing or
    ''' go to corrections; when False the import screen opens without asking.
    ''' </summary>
    Public Property EnableContinueProcessingPrompt As Boolean
        Get
            Return mblnEnableContinueProcessingPrompt
        End Get
        Set(value As Boolean)
            mblnEnableContinueProcessingPrompt = value
        End Set
    End Property

#End Region

#Region "Form Methods"

    ''' <summary>
    ''' Runs the whole import as soon as the form appears and closes the form afterwards. A False
    ''' result from LoadExcelFile or WriteRecordsToDatabase reopens the file dialog so another file
    ''' can be tried; only a cancelled dialog or a True result ends the loop.
    ''' </summary>
    Private Sub frmSalesInvoiceIFSpreadsheetImport_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Dim blnSuccess As Boolean = False
        lblImportFileValue.Text = ""
        lblLinesToProcessValue.Text = ""
        lblImportedForProcessingValue.Text = ""
        lblStatus.Text = ""

        With ofdExcelFileBrowse
            .Title = "Select an Excel File to Import"

            Do While blnSuccess = False

                'Does the user want to select a file?
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim strFile = .FileName

                    'Gets the filename without the path so this can be assigned to a label
                    lblImportFileValue.Text = modAppPublic.GetFilenameFromPath(strFile)

                    'Does the file exist?
                    If IO.File.Exists(strFile) Then
                        'Load the excel file
                        If LoadExcelFile(strFile) Then

                            'Set the focus of the form so that the process log can be seen instead of this form
                            Me.Focus()

                            'Add an event to the events log to indicate that the data is going to be imported
                            modLogEvents.AddToEventsLog(gApp.SessionNumber, gApp.CurrentFMAUser.UserID, "APPS",
                                                        modLogEvents.EventsRecType.ertFunctionStartOrEnd,
                                                        "SINVIF-Spreadsheet Import: " & .FileName, modLogEvents.EventsStartEnd.eseStart, "000")


                            ' True is also returned when a hash match with a pending invoice
                            ' stopped the import and the corrections form was offered, so that
                            ' case ends the loop as well.
                            If WriteRecordsToDatabase() Then
                                'Process complete, exit the loop
                                blnSuccess = True
                            End If
                        End If
                    End If
                Else
                    'User does not want to select a file
                    blnSuccess = True
                End If

            Loop
        End With

        'Add an event to the events log to indicate that the data has been imported
        modLogEvents.AddToEventsLog(gApp.SessionNumber, gApp.CurrentFMAUser.UserID, "APPS",
                                                        modLogEvents.EventsRecType.ertFunctionStartOrEnd,
                                                        "SINVIF-Spreadsheet Import Complete.", modLogEvents.EventsStartEnd.eseEnd, "000")


        ' The completion event above is logged even when the user cancelled without importing any
        ' file.
        Me.Close()

    End Sub


    ''' <summary>
    ''' Loads the workbook into mExcelBook after showing a status message; any load error is
    ''' reported to the user and yields False, so the caller reopens the file dialog.
    ''' </summary>
    Private Function LoadExcelFile(ByVal FileName As String) As Boolean

        Try

            'Load the excel file
            lblStatus.Text = "Loading Excel file..."
            ' Refresh repaints the status label before the load blocks the UI thread.
            Me.Refresh()
            mExcelBook.Load(FileName)
            Return True

        Catch ex As Exception
            MsgBox("Failed to open the Excel file. " & ex.Message, MsgBoxStyle.Exclamation)
            mExcelBook.Dispose()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Defines every accepted heading and how its cell maps to a staging table column, its type,
    ''' whether it is required and its maximum length. Entry order matters: the first key is the
    ''' heading searched for in the first column to locate the header row, and each table's entries
    ''' sit together because GetLastFieldForTable stops scanning once it leaves a table's block
    ''' after finding a field.
    ''' </summary>
    Private Sub CreateColumnDictionary()

        mdicExcelColumns = New Dictionary(Of String, clsColumnInfo)
        'Header, DB field, field type, db table, required, max length, , 

        'SALES_INVOICES
        mdicExcelColumns.Add("Voucher Group", New clsColumnInfo(FMACompany, "VOUCHER_GROUP", clsColumnInfo.FieldTypes.ftString, "SALES_INVOICES", True, 2, True))
        mdicExcelColumns.Add("Voucher Date", New clsColumnInfo(FMACompany, "VOUCHER_DATE", clsColumnInfo.FieldTypes.ftDate, "SALES_INVOICES", True))
        mdicExcelColumns.Add("Customer Account", New clsColumnInfo(FMACompany, "ACCOUNT", clsColumnInfo.FieldTypes.ftZENVIVIAAccount, "SALES_INVOICES", True, 8))
        mdicExcelColumns.Add("Customer Name", New clsColumnInfo(FMACompany, "CUSTOMER_NAME", clsColumnInfo.FieldTypes.ftString, "SALES_INVOICES", True, 50))
        mdicExcelColumns.Add("Book Date", New clsColumnInfo(FMACompany, "BOOK_DATE", clsColumnInfo.FieldTypes.ftDate, "SALES_INVOICES"))
        mdicExcelColumns.Add("Book Text", New clsColumnInfo(FMACompany, "BOOK_TEXT", clsColumnInfo.FieldTypes.ftString, "SALES_INVOICES", False, 12))
        mdicExcelColumns.Add("Our Reference", New clsColumnInfo(FMACompany, "OUR_REFERENCE", clsColumnInfo.FieldTypes.ftString, "SALES_INVOICES", False, 12))
        mdicExcelColumns.Add("Net Amount", New clsColumnInfo(FMACompany, "INVOICE_AMOUNT", clsColumnInfo.FieldTypes.ftAmount, "SALES_INVOICES"))
        mdicExcelColumns.Add("FAO", New clsColumnInfo(FMACompany, "FAO", clsColumnInfo.FieldTypes.ftString, "SALES_INVOICES", False, 50))
        mdicExcelColumns.Add("Customer Email", New clsColumnInfo(FMACompany, "CUSTOMER_EMAIL", clsColumnInfo.FieldTypes.ftString, "SALES_INVOICES", False, 200))
        mdicExcelColumns.Add("Additional Heading", New clsColumnInfo(FMACompany, "ADDITIONAL_HEADING", clsColumnInfo.FieldTypes.ftString, "SALES_INVOICES", False, 200))
        mdicExcelColumns.Add("Customer Ref", New clsColumnInfo(FMACompany, "CUSTOMER_REFERENCE", clsColumnInfo.FieldTypes.ftString, "SALES_INVOICES", False, 12))
        mdicExcelColumns.Add("Despatch Date", New clsColumnInfo(FMACompany, "DESPATCH_DATE", clsColumnInfo.FieldTypes.ftDate, "SALES_INVOICES"))
        mdicExcelColumns.Add("Due Date", New clsColumnInfo(FMACompany, "PAYMENT_DUE_DATE", clsColumnInfo.FieldTypes.ftDate, "SALES_INVOICES"))

        'SALES_INVOICE_LINES
        mdicExcelColumns.Add("Line Description", New clsColumnInfo(FMACompany, "NARRATIVE", clsColumnInfo.FieldTypes.ftString, "SALES_INVOICE_LINES", True, 500, True))
        ' Quantity and Price have an empty DB field; the row loop reads their values into
        ' strQuantity and strPrice to extend the line narrative.
        mdicExcelColumns.Add("Quantity", New clsColumnInfo(FMACompany, "", clsColumnInfo.FieldTypes.ftNumber, "SALES_INVOICE_LINES", False, 0, False, True))
        mdicExcelColumns.Add("Price", New clsColumnInfo(FMACompany, "", clsColumnInfo.FieldTypes.ftAmount, "SALES_INVOICE_LINES", False, 0, False, True))
        mdicExcelColumns.Add("Line Net Amount", New clsColumnInfo(FMACompany, "AMOUNT_NET_ACTUAL", clsColumnInfo.FieldTypes.ftAmount, "SALES_INVOICE_LINES"))
        ' The Tax Type value is left-padded to two digits in the row loop before validation.
        mdicExcelColumns.Add("Tax Type", New clsColumnInfo(FMACompany, "VAT_CODE", clsColumnInfo.FieldTypes.ftDigits, "SALES_INVOICE_LINES", True, 2))

        'SALES_INVOICE_POSTING
        mdicExcelColumns.Add("Income Account", New clsColumnInfo(FMACompany, "ACCOUNT", clsColumnInfo.FieldTypes.ftZENVIVIAAccount, "SALES_INVOICE_POSTINGS", True, 8, True))
        mdicExcelColumns.Add("Contra Text", New clsColumnInfo(FMACompany, "BOOK_TEXT", clsColumnInfo.FieldTypes.ftString, "SALES_INVOICE_POSTINGS", False, 12))
        mdicExcelColumns.Add("Project", New clsColumnInfo(FMACompany, "PROJECT", clsColumnInfo.FieldTypes.ftDigits, "SALES_INVOICE_POSTINGS", False, 7))
        mdicExcelColumns.Add("Cost Centre", New clsColumnInfo(FMACompany, "COST_CENTRE", clsColumnInfo.FieldTypes.ftDigits, "SALES_INVOICE_POSTINGS", False, 5))
        mdicExcelColumns.Add("Contra Net Amount", New clsColumnInfo(FMACompany, "AMOUNT_NET_ACTUAL", clsColumnInfo.FieldTypes.ftAmount, "SALES_INVOICE_POSTINGS", False))

        'SALES_INVOICE_RVH
        mdicExcelColumns.Add("Start Date", New clsColumnInfo(FMACompany, "START_DATE ", clsColumnInfo.FieldTypes.ftDate, "SALES_INVOICE_RVH", True, 0, True))
        mdicExcelColumns.Add("Periods", New clsColumnInfo(FMACompany, "OCCURRENCES", clsColumnInfo.FieldTypes.ftDigits, "SALES_INVOICE_RVH", True, 2))
        mdicExcelColumns.Add("Day of Period", New clsColumnInfo(FMACompany, "DAY_OF_PERIOD", clsColumnInfo.FieldTypes.ftString, "SALES_INVOICE_RVH", True, 2))

        'SALES_INVOICE_RVL
        mdicExcelColumns.Add("Deferred Account", New clsColumnInfo(FMACompany, "ACCOUNT", clsColumnInfo.FieldTypes.ftZENVIVIAAccount, "SALES_INVOICE_RVL", True, 8, True))

    End Sub


    ''' <summary>
    ''' Scans every sheet for the header row, picks a sheet (asking when several qualify), maps
    ''' headings to column indexes, then reads each row after the header into per-table field sets
    ''' and inserts them within one transaction. Returns True after a commit or when a hash match
    ''' with a pending invoice stops the import; returns False when the user backs out of sheet
    ''' selection, on any other error after a rollback, or when the next invoicing screen fails to
    ''' open after the commit.
    ''' </summary>
    Private Function WriteRecordsToDatabase() As Boolean

        ' Stays Nothing until the connection is opened, so the Catch block only rolls back once a
        ' transaction exists.
        Dim trans As SqlTransaction = Nothing

        'Original DB Values
        Dim intInvoiceID As Integer
        ' These counters persist across Excel rows: a row that carries no invoice header values
        ' attaches its lines to the invoice inserted most recently, and a row without a line
        ' attaches its postings to the latest line.
        Dim intInvoiceLineID As Integer
        Dim intPostingID As Integer
        Dim intRVLid As Integer
        ' Remembers the invoice that last received a SALES_INVOICE_RVH row, so only one such row
        ' is inserted per invoice.
        Dim intRVHInvoiceID As Integer

        ' Set only when the pending-invoice check fails; it makes the Catch block open the
        ' corrections form and return True.
        Dim blnInvalidInvoiceExists As Boolean = False

        Try

            Dim dicSQLCommands As Dictionary(Of String, clsFieldsValues) = New Dictionary(Of String, clsFieldsValues)
            ' Holds each new INVOICE_ID as text; it is joined into the IN lists of later queries
            ' and shrinks when zero-value invoices are removed.
            Dim contImportedInvoices As New List(Of String)
            Dim intRowIndex As Integer = -1
            Dim strVoucherGroup As String = ""
            Dim dtVoucherDate As Date
            Dim strQuantity As String = ""
            Dim strPrice As String = ""
            Dim strVATRegNo As String = ""
            Dim strCurrencyCode As String = ""
            Dim strCISClient As String = ""

            Dim lstXLSheets As List(Of XLSheetInfo) = New List(Of XLSheetInfo)

            'Populate the dictionary of valid columns
            CreateColumnDictionary()

            'Cycle through each sheet and find the row where the column headers are found
            For Each Sheet As XLSheet In mExcelBook.Sheets

                lblStatus.Text = "Validating Excel file... Sheet " & Sheet.Name
                intRowIndex = -1
                ' The range is one larger than the row count because the scan below visits indexes
                ' 0 to Rows.Count inclusive.
                progbar.Maximum = Sheet.Rows.Count + 1
                progbar.Value = 0
                Me.Refresh()

                For i As Integer = 0 To Sheet.Rows.Count
                    progbar.Value += 1 : Me.Refresh()

                    'Check if the cell contains the first column heading
                    If Not Sheet.Item(i, 0).Value Is Nothing AndAlso Sheet.Item(i, 0).Value.Equals(mdicExcelColumns.First.Key) Then
                        'Header row found
                        intRowIndex = i
                        Exit For
                    End If
                Next

                ' A sheet qualifies only when a cell in its first column equals the first
                ' dictionary key exactly, which is a case-sensitive, untrimmed match; only the
                ' first such row is used as the header.
                If intRowIndex > -1 Then
                    lstXLSheets.Add(New XLSheetInfo(intRowIndex, Sheet))
                End If

            Next

            lblStatus.Text = ""
            progbar.Value = 0

            mXLSheetToProcess = New XLSheetInfo(-1, Nothing)

            ' One qualifying sheet is used directly, several open frmExcelSheets, and none raises
            ' an error that reaches the Catch block before any transaction exists.
            If lstXLSheets.Count = 1 Then
                mXLSheetToProcess = lstXLSheets(0)
                intRowIndex = lstXLSheets(0).intStartRow
            ElseIf lstXLSheets.Count > 1 Then
                ' The sheet chooser is modeless, so this form is disabled and the loop pumps
                ' messages until the chooser's DialogClosed handler clears mXLSheetsSelection;
                ' SheetSelected, if raised first, replaces mXLSheetToProcess.
                mXLSheetsSelection = New frmExcelSheets(lstXLSheets)
                mXLSheetsSelection.Show(Me)
                Me.Enabled = False
                Do While Not IsNothing(mXLSheetsSelection)
                    ' When the host application is auto-closing, the wait is abandoned and the
                    ' function returns False.
                    If FMAClient_Interface.IsFMAAutoClose Then
                        Exit Function
                    End If
                    Application.DoEvents()
                Loop
                Me.Enabled = True
                ' mXLSheetToProcess was reset to -1 above, so a chooser closed without a selection
                ' leaves -1 and the import ends with False.
                If mXLSheetToProcess.intStartRow = -1 Then
                    Exit Function
                Else
                    intRowIndex = mXLSheetToProcess.intStartRow
                End If

            Else
                Throw New Exception("There are no valid sheets in this file.")
            End If

            ' Everything written from here on belongs to this one transaction until the commit or
            ' rollback below.
            msqlcon = New SqlConnection(RemoveProviderFromConnectionString(ConnectionString))
            msqlcon.Open()
            'Transaction started.
            trans = msqlcon.BeginTransaction


            ' The loop below records each recognised heading's column in FieldIndex; a heading
            ' seen twice raises an error because its FieldIndex is already above -1.
            Dim XLSheet As XLSheet = mXLSheetToProcess.XLSheet

            'Get the columns positions
            For intColumnIndex As Integer = 0 To XLSheet.Columns.Count

                'Does this column have a header?
                If Not XLSheet.Item(intRowIndex, intColumnIndex).Value Is Nothing AndAlso mdicExcelColumns.ContainsKey(XLSheet.Item(intRowIndex, intColumnIndex).Value) Then

                    'Check if this header already exists in the dictionary
                    If mdicExcelColumns(XLSheet.Item(intRowIndex, intColumnIndex).Value).FieldIndex > -1 Then
                        'Column already exists in the dictionary
                        Throw New Exception("Duplicate field """ & XLSheet.Item(intRowIndex, intColumnIndex).Value & """")

                    Else
                        'Add the column index to the dictionary
                        mdicExcelColumns(XLSheet.Item(intRowIndex, intColumnIndex).Value).FieldIndex = intColumnIndex

                    End If
                End If

            Next

            'Set global flags to ensure that any changes affecting Book Dates i.e. balance sheet 
            'dates and rolling processed dates are checked when using the buttons with permissions:
            'i.e. Authorise Book Date, Close Processing, Update Rolling Date etc
            'from this point onwards are updated as this effects the values that are to be imported
            gblnRefreshAuthBookDates = True

            ' Close is disabled while rows are written and re-enabled on both the success and the
            ' error paths.
            lblStatus.Text = "Importing Invoices..."
            btnClose.Enabled = False

            'Process the data cells
            progbar.Maximum = XLSheet.Rows.Count - intRowIndex - 1
            ' The maximum is the number of data rows below the header: with the header at index 2
            ' of a 10-row sheet, rows 3 to 9 give 10 - 2 - 1 = 7.
            lblLinesToProcessValue.Text = "0 of " & progbar.Maximum
            lblImportedForProcessingValue.Text = 0
            Me.Refresh()
            progbar.Value = 0


            ' Each pass turns one Excel row into at most one entity per staging table, keyed by
            ' table name in dicSQLCommands.
            For intExcelRowIndex As Integer = intRowIndex + 1 To XLSheet.Rows.Count - 1

                ' Clearing per row means a row's values never leak into the next; only the ID
                ' counters carry over.
                dicSQLCommands.Clear()
                strQuantity = ""
                strPrice = ""
                Dim validationError As clsColumnInfo.ValidationExceptions

                ' Columns are visited left to right, so a value can depend on entities built from
                ' columns to its left, as the Deferred Account swap and the Quantity and Price
                ' capture do.
                For intColumnIndex As Integer = 0 To XLSheet.Columns.Count

                    validationError = (clsColumnInfo.ValidationExceptions.veNone)

                    Dim excelHeader As Object = XLSheet.Item(intRowIndex, intColumnIndex).Value
                    ' Headings are trimmed before the dictionary lookup, so trailing spaces in
                    ' header cells still match here.
                    If Not excelHeader Is Nothing Then excelHeader = excelHeader.ToString.Trim()
                    Dim cellValue As Object = XLSheet.Item(intExcelRowIndex, intColumnIndex).Value

                    If Not excelHeader Is Nothing AndAlso mdicExcelColumns.ContainsKey(excelHeader) Then

                        'Get the mExcelColumns info
                        Dim col As clsColumnInfo = mdicExcelColumns(excelHeader)

                        ' Normalisation happens before validation so the checks see the padded
                        ' form; empty cells skip it and reach ValueIsValid as Nothing.
                        If Not cellValue Is Nothing Then
                            'Should the account be padded?
                            If col.FieldType = clsColumnInfo.FieldTypes.ftZENVIVIAAccount Then
                                ' Accounts lose their dots and are right-padded with zeros to
                                ' seven characters: "1.2345" becomes "12345" and then "1234500".
                                cellValue = Replace(cellValue, ".", "")
                                cellValue = cellValue.ToString.PadRight(7, "0")
                            End If
                            'Just in case a number is used in Excel that should be a string
                            If Not col.DBField Is Nothing AndAlso col.FieldType = clsColumnInfo.FieldTypes.ftDigits Then
                                ' Numeric cells arrive from Excel without leading zeros, so these
                                ' codes are left-padded: cost centre 42 becomes "00042", project
                                ' 123 becomes "0000123", tax type 1 becomes "01".
                                Select Case col.DBField
                                    Case "COST_CENTRE"
                                        cellValue = cellValue.ToString.PadLeft(5, "0")
                                    Case "PROJECT"
                                        cellValue = cellValue.ToString.PadLeft(7, "0")
                                    Case "VAT_CODE"
                                        cellValue = cellValue.ToString.PadLeft(2, "0")
                                End Select
                            End If
                        End If


                        'Make sure the value is valid
                        If col.ValueIsValid(cellValue, validationError, trans) Then


                            ' For deferred revenue the posting entity of this row is marked
                            ' DEFERRED_RV and its ACCOUNT is swapped with the deferred account:
                            ' with Income Account 4000000 and Deferred Account 2100000, the
                            ' posting is written to 2100000 and the RVL row to 4000000. The
                            ' posting entity must already exist from a column further left.
                            If col.DBTable.Equals("SALES_INVOICE_RVL") Then
                                dicSQLCommands("SALES_INVOICE_POSTINGS").FieldValue.Add("DEFERRED_RV", True)
                                If col.DBField.Equals("ACCOUNT") Then
                                    Dim TempAccount As String = dicSQLCommands("SALES_INVOICE_POSTINGS").FieldValue("ACCOUNT")

                                    dicSQLCommands("SALES_INVOICE_POSTINGS").FieldValue("ACCOUNT") = cellValue
                                    cellValue = TempAccount

                                End If
                            End If

                            ' Quantity and Price are captured only once Line Description has been
                            ' added for this row, so those columns must lie to the right of it.
                            If col.DBTable.Equals("SALES_INVOICE_LINES") Then
                                'Check quantity and price to avoid edits to ensure they balance to net amount:
                                If dicSQLCommands.ContainsKey("SALES_INVOICE_LINES") AndAlso dicSQLCommands("SALES_INVOICE_LINES").FieldValue.ContainsKey("NARRATIVE") Then
                                    If excelHeader.Equals("Quantity") Then
                                        strQuantity = cellValue
                                    End If

                                    If excelHeader.Equals("Price") Then
                                        strPrice = cellValue
                                    End If
                                End If
                            End If

                            ' The final True makes a second heading that maps to the same table
                            ' field abort the import.
                            AddTableField(excelHeader, cellValue, col, dicSQLCommands, True)

                        Else

                            ' Skipping sets the loop variable to the FieldIndex of the table's
                            ' right-most column, and Continue For then moves past it; with
                            ' SALES_INVOICES headings in columns 0 to 13, a Voucher Group in
                            ' column 0 that reports veSkipTable makes the loop resume at column
                            ' 14.
                            If validationError = clsColumnInfo.ValidationExceptions.veSkipTable Then
                                'Value is not valid, skip table
                                intColumnIndex = mdicExcelColumns(GetLastFieldForTable(col.DBTable, col.Entity)).FieldIndex
                                Continue For

                            Else
                                'Raise an exception
                                Dim strEx As String = ""
                                ' Each message names the heading and, for lookups, the cell value;
                                ' a validation error not listed here produces only the row suffix.
                                Select Case validationError

                                    Case clsColumnInfo.ValidationExceptions.veRequiredField
                                        strEx = """" & excelHeader & """ is required."

                                    Case clsColumnInfo.ValidationExceptions.veInvalidFormat
                                        strEx = "Format invalid for """ & excelHeader & """."

                                    Case clsColumnInfo.ValidationExceptions.veExceededMaxLength
                                        strEx = """" & excelHeader & """ exceeded max length."

                                    Case clsColumnInfo.ValidationExceptions.veZENVIVIAAccountNotFound
                                        strEx = excelHeader & " " & cellValue & " is not found in FMA."

                                    Case clsColumnInfo.ValidationExceptions.veZENVIVIAAccountNotActive
                                        strEx = excelHeader & " " & cellValue & " is not active in FMA."

                                    Case clsColumnInfo.ValidationExceptions.veBookDateNotAuthorised
                                        strEx = excelHeader & " " & cellValue & " is not authorised in FMA."

                                    Case clsColumnInfo.ValidationExceptions.veVoucherDateTooFarInPast
                                        strEx = excelHeader & " is in the past, and not within one year of today."

                                    Case clsColumnInfo.ValidationExceptions.veVoucherDateTooFarInFuture
                                        strEx = excelHeader & " is in the future, and not within one month of today."

                                    Case clsColumnInfo.ValidationExceptions.veVoucherGroupInvalid
                                        strEx = excelHeader & " either cannot be found or its usage is not for Sales Invoice or Sales Credit Note."

                                End Select
                                ' intExcelRowIndex is zero-based, hence the +1 to match Excel's
                                ' row numbering.
                                strEx = strEx & " Excel row: " & (intExcelRowIndex + 1).ToString
                                Throw New Exception(strEx)

                            End If

                        End If

                    End If

                Next

                ' The header case must run before the line, posting and deferred revenue cases of
                ' the same row, because they read intInvoiceID and the counters that the header
                ' case resets.
                For Each Entity As clsFieldsValues In dicSQLCommands.Values

                    'Are all required fields defined?
                    RequiredFieldsSpecified(Entity)

                    Select Case Entity.EntityTable
                        Case "SALES_INVOICES"
                            ' Audit columns are filled from the signed-in user.
                            dicSQLCommands.Item(Entity.EntityTable).FieldValue.Add("IMPORTED_BY", gApp.CurrentFMAUser.UserId)
                            dicSQLCommands.Item(Entity.EntityTable).FieldValue.Add("UPDATED_BY", gApp.CurrentFMAUser.UserId)
                            intInvoiceLineID = 0 : intPostingID = 0 : intRVLid = 0 'Reset counters

                            ' The voucher group is kept for this invoice's postings, which use its
                            ' usage to choose debit or credit.
                            strVoucherGroup = dicSQLCommands.Item(Entity.EntityTable).FieldValue("VOUCHER_GROUP")
                            Dim strCustomerAccount As String = dicSQLCommands.Item(Entity.EntityTable).FieldValue("ACCOUNT")
                            dtVoucherDate = dicSQLCommands.Item(Entity.EntityTable).FieldValue("VOUCHER_DATE")

                            'Check the customer account is in FMA and active.
                            strCustomerAccount = dicSQLCommands.Item(Entity.EntityTable).FieldValue("ACCOUNT")

                            'Add in the VAT Reg No & Currency Code as these are mandatory information needed by modPostInvoice.
                            If GetCustomerAccountInfo(strCustomerAccount, FMACompany, strCurrencyCode, strCISClient, strVATRegNo, "", "", Nothing, False) Then
                                ' VAT_REG_NO and CURRENCY_CODE are added only when the customer
                                ' lookup succeeds; an empty currency aborts the import with the
                                ' row number.
                                dicSQLCommands(Entity.EntityTable).FieldValue.Add("VAT_REG_NO", strVATRegNo)
                                dicSQLCommands(Entity.EntityTable).FieldValue.Add("CURRENCY_CODE", strCurrencyCode)

                                If dicSQLCommands(Entity.EntityTable).FieldValue("CURRENCY_CODE").Equals("") Then
                                    Throw New Exception("Unable to identify Customer Account currency. Excel row: " & (intExcelRowIndex + 1).ToString)
                                End If

                            End If

                            dicSQLCommands(Entity.EntityTable).FieldValue.Add("COMPANY", FMACompany)

                            ' Execute the query
                            Using sqlCmd As SqlCommand = Entity.SQLCmd(msqlcon)
                                ' GetField runs the insert and returns the value kept as this
                                ' invoice's ID, which keys every child row until the next header
                                ' row.
                                intInvoiceID = GetField(sqlCmd, trans, True)
                            End Using

                            'Add this Invoice ID to the list of Invoices added. To be used for record checking.
                            contImportedInvoices.Add(intInvoiceID)

                            'Update the count of records processed
                            With lblImportedForProcessingValue
                                ' Text + 1 adds numerically under late binding, so this counts
                                ' header inserts.
                                .Text = .Text + 1
                            End With

                        Case "SALES_INVOICE_LINES"

                            ' A new line restarts posting and RVL numbering, while line IDs run 1,
                            ' 2, 3 within the invoice.
                            intPostingID = 0 : intRVLid = 0 'Reset counters

                            dicSQLCommands(Entity.EntityTable).FieldValue.Add("INVOICE_ID", intInvoiceID)
                            intInvoiceLineID += 1
                            dicSQLCommands(Entity.EntityTable).FieldValue.Add("INVOICE_LINE_ID", intInvoiceLineID)

                            'Do they match to make any sense for Process Edits?
                            If dicSQLCommands(Entity.EntityTable).FieldValue.ContainsKey("NARRATIVE") AndAlso CNothingStr(strQuantity).ToString.Length > 0 AndAlso CNothingStr(strPrice).ToString.Length > 0 AndAlso CDec(strQuantity) <> 0 AndAlso CDec(strPrice) <> 0 Then
                                dicSQLCommands(Entity.EntityTable).FieldValue("NARRATIVE") = dicSQLCommands(Entity.EntityTable).FieldValue("NARRATIVE") & vbCrLf & CDec(strQuantity).ToString("#,##0.########;(#,##0.########)") & " @ " & CDec(strPrice).ToString("#,##0.00########;(#,##0.00########)")
                            Else
                                If CNothingStr(strQuantity).ToString.Length > 0 AndAlso CDec(strQuantity) > 0 Then
                                    If CNothingStr(strPrice).ToString.Length = 0 OrElse CDec(strPrice) = 0 Then
                                        Throw New Exception("Line Quantity specified without Price. Excel row: " & (intExcelRowIndex + 1).ToString)
                                    End If
                                End If
                                If CNothingStr(strQuantity).ToString.Length = 0 OrElse CDec(strQuantity) = 0 Then
                                    If CNothingStr(strPrice).ToString.Length > 0 AndAlso CDec(strPrice) <> 0 Then
                                        Throw New Exception("Line Price specified without Quantity. Excel row: " & (intExcelRowIndex + 1).ToString)
                                    End If
                                End If
                            End If

                            ' The line's VAT_RATE is looked up from its tax code; a blank code
                            ' adds no rate.
                            If Not dicSQLCommands(Entity.EntityTable).FieldValue("VAT_CODE") Is Nothing AndAlso dicSQLCommands(Entity.EntityTable).FieldValue("VAT_CODE").ToString.Length > 0 Then
                                dicSQLCommands(Entity.EntityTable).FieldValue.Add("VAT_RATE", GetVATRate(dicSQLCommands(Entity.EntityTable).FieldValue("VAT_CODE"), FMACompany))
                            End If

                            ' Execute the query
                            Using sqlCmd As SqlCommand = Entity.SQLCmd(msqlcon)
                                ExecuteSQL(sqlCmd, trans, True)
                            End Using

                        ' Postings take the current line's ID and number themselves 1, 2, 3 under
                        ' it; RVL numbering restarts with each posting.
                        Case "SALES_INVOICE_POSTINGS"
                            dicSQLCommands(Entity.EntityTable).FieldValue.Add("INVOICE_ID", intInvoiceID)
                            dicSQLCommands(Entity.EntityTable).FieldValue.Add("INVOICE_LINE_ID", intInvoiceLineID)
                            intRVLid = 0
                            intPostingID += 1
                            dicSQLCommands(Entity.EntityTable).FieldValue.Add("INVOICE_POSTING_ID", intPostingID)


                            ' V_CODE records which analysis fields are filled: "P" for project
                            ' only, "C" for cost centre only, "B" for both, and empty for neither.
                            Dim strCostCentre As String = ""
                            If dicSQLCommands(Entity.EntityTable).FieldValue.ContainsKey("PROJECT") AndAlso dicSQLCommands(Entity.EntityTable).FieldValue("PROJECT") IsNot Nothing AndAlso dicSQLCommands(Entity.EntityTable).FieldValue("PROJECT").ToString.Length > 0 Then
                                strCostCentre = "P"
                            End If
                            If dicSQLCommands(Entity.EntityTable).FieldValue.ContainsKey("COST_CENTRE") AndAlso dicSQLCommands(Entity.EntityTable).FieldValue("COST_CENTRE") IsNot Nothing AndAlso dicSQLCommands(Entity.EntityTable).FieldValue("COST_CENTRE").ToString.Length > 0 Then
                                If strCostCentre.Length = 0 Then
                                    strCostCentre = "C"
                                Else
                                    strCostCentre = "B"
                                End If
                            End If
                            dicSQLCommands(Entity.EntityTable).FieldValue.Add("V_CODE", strCostCentre)

                            ' Sales invoices credit the posting and sales credit notes debit it;
                            ' any other usage leaves DEBIT_OR_CREDIT out.
                            Dim objVoucherGroupUsage As Object = GetVoucherGroupUsage(FMACompany, strVoucherGroup)
                            If objVoucherGroupUsage = VoucherGroupUsage.vguSalesInvoice Then
                                dicSQLCommands(Entity.EntityTable).FieldValue.Add("DEBIT_OR_CREDIT", "C")
                            ElseIf objVoucherGroupUsage = VoucherGroupUsage.vguSalesCreditNote Then
                                dicSQLCommands(Entity.EntityTable).FieldValue.Add("DEBIT_OR_CREDIT", "D")
                            End If


                            ' Execute the query
                            Using sqlCmd As SqlCommand = Entity.SQLCmd(msqlcon)
                                ExecuteSQL(sqlCmd, trans, True)
                            End Using


                        ' RVH and RVL values must appear together in a row; the RVH row is
                        ' inserted only for the first deferred revenue row of each invoice,
                        ' tracked through intRVHInvoiceID.
                        Case "SALES_INVOICE_RVH"

                            If Not dicSQLCommands.ContainsKey("SALES_INVOICE_RVL") Then
                                Throw New Exception("Deferred Revenue data is incomplete. Excel row: " & (intExcelRowIndex + 1).ToString)
                            End If

                            If intRVHInvoiceID <> intInvoiceID Then
                                intRVHInvoiceID = intInvoiceID
                                dicSQLCommands(Entity.EntityTable).FieldValue.Add("INVOICE_ID", intInvoiceID)
                                ' Execute the query
                                Using sqlCmd As SqlCommand = Entity.SQLCmd(msqlcon)
                                    ExecuteSQL(sqlCmd, trans, True)
                                End Using
                            End If


                        ' The RVL row is tied to the current invoice, line and posting and copies
                        ' the posting's net amount, so the posting columns must be filled in the
                        ' same row.
                        Case "SALES_INVOICE_RVL"

                            If Not dicSQLCommands.ContainsKey("SALES_INVOICE_RVH") Then
                                Throw New Exception("Deferred Revenue data is incomplete. Excel row: " & (intExcelRowIndex + 1).ToString)
                            End If

                            dicSQLCommands(Entity.EntityTable).FieldValue.Add("INVOICE_ID", intInvoiceID)
                            dicSQLCommands(Entity.EntityTable).FieldValue.Add("INVOICE_LINE_ID", intInvoiceLineID)
                            dicSQLCommands(Entity.EntityTable).FieldValue.Add("INVOICE_POSTING_ID", intPostingID)
                            dicSQLCommands(Entity.EntityTable).FieldValue.Add("AMOUNT_NET_ACTUAL", dicSQLCommands("SALES_INVOICE_POSTINGS").FieldValue("AMOUNT_NET_ACTUAL"))
                            intRVLid += 1
                            dicSQLCommands(Entity.EntityTable).FieldValue.Add("INVOICE_RVL_ID", intRVLid)

                            ' Execute the query
                            Using sqlCmd As SqlCommand = Entity.SQLCmd(msqlcon)
                                ExecuteSQL(sqlCmd, trans, True)
                            End Using


                    End Select

                Next

                'Update the count of records processed
                With progbar
                    ' One step per Excel row, whatever the row contained.
                    .Value += 1
                End With
                lblLinesToProcessValue.Text = progbar.Value & " of " & progbar.Maximum
                Me.Refresh()
                ' DoEvents keeps the window responsive during the long row loop.
                Application.DoEvents()

            Next

            XLSheet = Nothing

            ' Filled later by the tax code query and then filtered once per invoice.
            Dim dt As DataView = Nothing

            'Get all the totals for the invoices to flag errors
            ValidateAndUpdateTotals(contImportedInvoices, trans)

            Dim strError As String = ""
            ' The totals step has already deleted zero-value invoices and removed them from the
            ' list, so only the remaining invoices are compared.
            If InvoiceAleadyOnInterface(contImportedInvoices, trans, strError) Then
                blnInvalidInvoiceExists = True
                Throw New Exception(strError)
            End If

            'Update Tax Codes and Rates
            If contImportedInvoices.Count > 0 Then
                lblStatus.Text = "Importing Invoice Header Tax Information..."
                Me.Refresh()
                Dim strPrevVAT As Object = Nothing
                Dim passTax As Object = Nothing
                ' Only lines with a net amount take part, and rows are ordered by invoice so each
                ' invoice's codes can be filtered below.
                Using cmdinvoices As SqlCommand = New SqlCommand("SELECT I.INVOICE_ID, IL.VAT_CODE FROM FMAIF.SALES_INVOICES I 
                                            INNER JOIN FMAIF.SALES_INVOICE_LINES IL ON I.INVOICE_ID = IL.INVOICE_ID
                                            WHERE I.COMPANY = @Company AND IL.AMOUNT_NET_ACTUAL Is NOT NULL AND I.INVOICE_ID IN (" & String.Join(",", contImportedInvoices.ToArray) & ") ORDER BY I.INVOICE_ID", msqlcon)

                    cmdinvoices.Parameters.AddWithValue("@Company", FMACompany)
                    dt = GetView(cmdinvoices, trans, True)

                End Using

                progbar.Maximum = contImportedInvoices.Count()
                progbar.Value = 0

                ' The header gets the single tax code when all lines share one, otherwise the
                ' company's multi-rate code. Example: codes 01 and 01 keep 01, while 01 and 05
                ' switch to the multi-rate code at the first difference. An invoice with no
                ' qualifying lines or no code cannot be classified and aborts the import.
                For Each invoice_id As String In contImportedInvoices

                    dt.RowFilter = "INVOICE_ID = " & invoice_id
                    strPrevVAT = Nothing
                    passTax = Nothing


                    Dim hasMultipleTaxes As Boolean = False
                    'Look through the filtered invoices and check for multirate vs single rate.

                    For Each row As System.Data.DataRowView In dt
                        If strPrevVAT Is Nothing Then

                            strPrevVAT = row.Item("VAT_CODE")

                            'Set the tax code and tax type range based on the first tax code.
                            If Not strPrevVAT Is Nothing AndAlso Not IsDBNull(strPrevVAT) Then
                                ' The usage of the first code becomes the header's
                                ' INVOICE_VAT_STYLE unless a differing code changes it below.
                                passTax = GetVATUsage(FMACompany, strPrevVAT)
                            End If
                        End If

                        'Compare the tax code to the previous tax code.
                        If Not row.Item("VAT_CODE").Equals(strPrevVAT) Then
                            ' The first differing code settles the case; passTax still holds the
                            ' first code's usage, which selects the multi-rate code and, for
                            ' inland usage, the inland multi-rate style.
                            hasMultipleTaxes = True

                            'Get the default Multirate Tax code depending on company
                            strPrevVAT = GetMultiRateVATCode(FMACompany, passTax)

                            'If the invoice is LUC ensure it is on LUC Multirates so its handled appropriately
                            If passTax = TaxUsage.tuInland Then
                                passTax = TaxUsage.tuInlandMulti
                            End If

                            'The first tax code is not multi rate but we will treat this as an invoice with multirate. 
                            'i.e. We want to make this validate against entries that will be created for the tax codes in FMAIF.INVOICE_TAX_ANALYSES and FMAIF.INVOICE_DETAILS

                            Exit For

                        End If
                    Next

                    If strPrevVAT Is Nothing OrElse IsDBNull(strPrevVAT) Then

                        'If we have already detected it is multi rate but an entries tax code cannot be identified, this is a faulty entry.
                        If hasMultipleTaxes Then
                            Throw New Exception("Invoice Header - Multi Rate Tax Code could not be found.")
                        Else
                            Throw New Exception("Invoice Header - Single Rate Tax Code could not be identified.")
                        End If

                    Else
                        ' The rate is looked up from whichever header code was chosen, single or
                        ' multi-rate.
                        Using sqlCmd As SqlCommand = New SqlCommand("UPDATE FMAIF.SALES_INVOICES SET VAT_CODE = @VatCode, VAT_RATE = @VATRate, INVOICE_VAT_STYLE = @VATStyle  WHERE COMPANY = @Company AND INVOICE_ID = @InvoiceId", msqlcon)
                            sqlCmd.Parameters.AddWithValue("@Company", FMACompany)
                            sqlCmd.Parameters.AddWithValue("@InvoiceId", invoice_id)
                            sqlCmd.Parameters.AddWithValue("@VatCode", strPrevVAT)
                            sqlCmd.Parameters.AddWithValue("@VATRate", GetVATRate(strPrevVAT, FMACompany))
                            sqlCmd.Parameters.AddWithValue("@VATStyle", passTax)
                            ExecuteSQL(sqlCmd, trans, True)
                        End Using
                    End If


                    progbar.Value += 1 : Application.DoEvents()
                Next

            Else
                Throw New Exception("No valid invoices found.")
            End If

            ' Nothing becomes permanent before this commit; every exception above rolls back all
            ' rows from the sheet.
            trans.Commit()
            mExcelBook.Dispose()
            btnClose.Enabled = True

            ' Add on the invoices just imported for processing
            Try
                ' The commit has already happened, so an error opening the next screen only logs
                ' and warns, the invoices stay on the interface, and the False result reopens the
                ' file dialog.
                If mblnEnableContinueProcessingPrompt Then
                    If MsgBox("Spreadsheet Imported. Continue to processing?", MsgBoxStyle.YesNo + MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                        ShowInvoicingImport(Me)
                    Else
                        ShowInvoicingCorrections(Me)
                    End If
                Else
                    ShowInvoicingImport(Me)
                End If

            Catch ex As Exception
                AddToEventsLog(gApp.SessionNumber, gApp.CurrentFMAUser.UserId, "APPS",
                                modLogEvents.EventsRecType.ertFunctionStartOrEnd,
                                "SINVIF-Spreadsheet Import: An error occurred while calling the Invoicing Interface. Please use ""Amend Rejected Invoices"" to retry Importing Invoices." & ex.Message, modLogEvents.EventsStartEnd.eseOther, "000")

                MsgBox("An error occurred while calling the Invoicing Interface. Please use ""Amend Rejected Invoices"" to retry Importing Invoices." & ex.Message, MsgBoxStyle.Exclamation)
                Return False
            End Try

            Return True

        Catch ex As Exception

            ' Rollback removes every row this import inserted, including those already validated.
            If Not trans Is Nothing Then trans.Rollback()

            'If invalid invoice exists, open the amend rejected invoices form.
            If blnInvalidInvoiceExists Then

                ' When a pending invoice matched, the user sees the detailed message and is taken
                ' to the corrections screen instead of the generic failure text.
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)

                Try
                    ShowInvoicingCorrections(Me)
                Catch ex1 As Exception
                    AddToEventsLog(gApp.SessionNumber, gApp.CurrentFMAUser.UserId, "APPS",
                                modLogEvents.EventsRecType.ertFunctionStartOrEnd, "SINVIF-Spreadsheet Import: An error occurred while calling Amend Rejected Sales Invoices." & ex1.Message, modLogEvents.EventsStartEnd.eseOther, "000")

                    MsgBox("An error occurred while calling Amend Rejected Sales Invoices." & ex1.Message, MsgBoxStyle.Exclamation)
                    Exit Try
                End Try
            Else
                MsgBox("An error occurred while importing invoice(s). " & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & "No invoices were imported.", MsgBoxStyle.Exclamation)
            End If

            AddToEventsLog(gApp.SessionNumber, gApp.CurrentFMAUser.UserId, "APPS",
                           modLogEvents.EventsRecType.ertFunctionStartOrEnd, "SINVIF-Spreadsheet Import: An error occurred while importing invoices. " & ex.Message, modLogEvents.EventsStartEnd.eseOther, "000")

            mExcelBook.Dispose()
            progbar.Value = 0
            btnClose.Enabled = True
            ' Returning True for the pending-invoice case ends the file dialog loop; any other
            ' failure returns False so another file can be chosen.
            If blnInvalidInvoiceExists Then
                Return True
            Else
                Return False
            End If


        Finally
            If Not msqlcon Is Nothing Then msqlcon.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Finds the heading of the right-most sheet column belonging to a table, matching on a
    ''' column's Entity when it has one and on DBTable otherwise. Only headings present in the sheet
    ''' (FieldIndex above -1) count. The scan stops at the first heading of another table once a
    ''' match was found, so it relies on each table's headings being contiguous in the dictionary.
    ''' Returns "" when none of the table's headings is in the sheet.
    ''' </summary>
    Private Function GetLastFieldForTable(ByVal Table As String, ByVal Entity As String) As String

        Dim strLastField As String = ""
        Dim strTable As String = ""
        Dim strtmpHeader As String = ""

        If Entity.Length > 0 Then
            strtmpHeader = Entity
        Else
            strtmpHeader = Table
        End If

        For Each strHeader As String In mdicExcelColumns.Keys
            If mdicExcelColumns(strHeader).Entity.Length > 0 Then
                strTable = mdicExcelColumns(strHeader).Entity
            Else
                strTable = mdicExcelColumns(strHeader).DBTable
            End If
            If strLastField.Length > 0 AndAlso Not strTable.Equals(strtmpHeader) Then Exit For
            If strTable.Equals(strtmpHeader) AndAlso mdicExcelColumns(strHeader).FieldIndex > -1 Then
                'Is this the later field in the table.
                If strLastField.Length = 0 OrElse mdicExcelColumns(strHeader).FieldIndex > mdicExcelColumns(strLastField).FieldIndex Then
                    strLastField = strHeader
                End If
            End If
        Next

        Return strLastField

    End Function

    ''' <summary>
    ''' Adds one validated cell to the entity for its table, creating the entity on first use.
    ''' Columns flagged IgnoreFieldFromDBInsertCreation are dropped. A field already present either
    ''' aborts the import or is overwritten, depending on ErrorOnFieldAlreadyExists.
    ''' </summary>
    Private Sub AddTableField(ByVal CellHeader As String, _
                        ByVal CellValue As Object, _
                        ByVal col As clsColumnInfo, _
                        ByRef SQLCmds As Dictionary(Of String, clsFieldsValues), _
                        Optional ByVal ErrorOnFieldAlreadyExists As Boolean = False, _
                        Optional ByVal NonDBField As Boolean = False)

        If col.IgnoreFieldFromDBInsertCreation = True Then Return


        If Not SQLCmds.ContainsKey(col.DBTable) Then SQLCmds.Add(col.DBTable, New clsFieldsValues(col.DBTable, False))
        'Create a command entry. If the command does not exist, create it.
        If Not SQLCmds(col.DBTable).FieldValue.ContainsKey(mdicExcelColumns(CellHeader).DBField) Then
            SQLCmds(col.DBTable).FieldValue.Add(col.DBField, CellValue)
        Else
            If ErrorOnFieldAlreadyExists Then
                Throw New Exception("Column names must be unique.")
            Else
                SQLCmds(col.DBTable).FieldValue(col.DBField) = CellValue
            End If
        End If


    End Sub


    ''' <summary>
    ''' Aborts with the heading name when a required heading of the entity's table has no field in
    ''' the entity. Only entities present in the row are passed in, so a table with no values in a
    ''' row is never checked.
    ''' </summary>
    Private Sub RequiredFieldsSpecified(ByVal Entity As clsFieldsValues)

        For Each strHeader As String In mdicExcelColumns.Keys
            If mdicExcelColumns(strHeader).DBTable.Equals(Entity.EntityTable) AndAlso mdicExcelColumns(strHeader).Required AndAlso Not Entity.FieldValue.ContainsKey(mdicExcelColumns(strHeader).DBField) Then
                Throw New Exception("""" & strHeader & """ must be defined.")
            End If
        Next

    End Sub

    ''' <summary>
    ''' Reconciles amounts for the imported invoices in one joined query: each line's postings must
    ''' sum to the line amount, and the lines must sum to the invoice amount when one was given,
    ''' while a blank invoice amount is filled with the line total. Invoices totalling zero are
    ''' deleted from all five staging tables and removed from InvList, the caller's own list, and
    ''' the user is told which customer accounts were dropped.
    ''' </summary>
    Private Sub ValidateAndUpdateTotals(ByRef InvList As List(Of String), ByVal trans As SqlTransaction)

        Dim intInvoiceId As Integer = 0
        Dim intInvoiceLineId As Integer = 0
        Dim decInvoiceAmount As Decimal = 0
        Dim decLineAmount As Decimal = 0
        Dim lstZeroValueInvoices As New List(Of String)

        If InvList.Count > 0 Then

            Dim dtResult As DataView = Nothing

            ' LEFT JOINs keep invoices without lines and lines without postings; each posting
            ' yields one row, so a line appears once per posting.
            Using cmdgetrecords As SqlCommand = New SqlCommand("SELECT SI.INVOICE_ID, SI.ACCOUNT, SIL.INVOICE_LINE_ID, SIP.INVOICE_POSTING_ID, SI.INVOICE_AMOUNT, SIL.AMOUNT_NET_ACTUAL AS AMOUNT_LINE, SIP.AMOUNT_NET_ACTUAL AS AMOUNT_POSTING FROM FMAIF.SALES_INVOICES SI 
                                        LEFT JOIN FMAIF.SALES_INVOICE_LINES SIL ON SI.INVOICE_ID = SIL.INVOICE_ID 
                                        LEFT JOIN FMAIF.SALES_INVOICE_POSTINGS SIP ON SI.INVOICE_ID = SIP.INVOICE_ID AND SIL.INVOICE_LINE_ID = SIP.INVOICE_LINE_ID
                                        WHERE SI.INVOICE_ID IN (" & String.Join(",", InvList.ToArray) & ") ORDER BY SI.INVOICE_ID, SIL.INVOICE_LINE_ID, SIP.INVOICE_POSTING_ID", msqlcon)

                dtResult = GetView(cmdgetrecords, trans, True)

                For Each row As DataRowView In dtResult

                    ' Work is done once per invoice, on the first row carrying a new INVOICE_ID.
                    If intInvoiceId <> row("INVOICE_ID") Then
                        intInvoiceId = row("INVOICE_ID")
                        intInvoiceLineId = 0
                        decInvoiceAmount = 0
                        Dim rowcol() = dtResult.Table.Select("INVOICE_ID = " & row("INVOICE_ID"))
                        For Each lineRow As System.Data.DataRow In rowcol
                            If intInvoiceLineId <> lineRow("INVOICE_LINE_ID") Then
                                intInvoiceLineId = lineRow("INVOICE_LINE_ID")
                                decInvoiceAmount += CNullDec(lineRow("AMOUNT_LINE"))
                                decLineAmount = 0
                                Dim rowlinearr() = dtResult.Table.Select("INVOICE_ID = " & row("INVOICE_ID") & " AND INVOICE_LINE_ID = " & lineRow("INVOICE_LINE_ID"))
                                For Each postingRow As System.Data.DataRow In rowlinearr
                                    decLineAmount += CNullDec(postingRow("AMOUNT_POSTING"))
                                Next

                                ' A mismatch throws, which rolls back the whole import; the
                                ' message names the customer account.
                                If decLineAmount <> CNullDec(lineRow("AMOUNT_LINE")) Then
                                    Throw New Exception("Posting amounts do not sum to the Line amount. Customer Account: " & lineRow("ACCOUNT"))
                                End If
                            End If
                        Next

                        'Avoid a check if the invoice amount is null as we are expecting it to be blank.
                        If Not IsDBNull(row("INVOICE_AMOUNT")) Then
                            If decInvoiceAmount <> CNullDec(row("INVOICE_AMOUNT")) Then
                                Throw New Exception("Line amounts do not sum to the Invoice amount. Customer Account: " & row("ACCOUNT"))
                            End If

                        Else
                            ' With no Net Amount in the sheet, the invoice amount becomes the sum
                            ' of its lines, such as 150.00 in the example above.
                            Using cmdupdateinvoiceamt As SqlCommand = New SqlCommand("UPDATE FMAIF.SALES_INVOICES SET INVOICE_AMOUNT = @InvoiceAmount WHERE INVOICE_ID = @InvoiceId", msqlcon)
                                cmdupdateinvoiceamt.Parameters.AddWithValue("@InvoiceAmount", decInvoiceAmount)
                                cmdupdateinvoiceamt.Parameters.AddWithValue("@InvoiceId", row("INVOICE_ID"))
                                ExecuteSQL(cmdupdateinvoiceamt, trans, True)
                            End Using

                        End If

                        'Remove the zero value invoices if any found
                        If (Not IsDBNull(row("INVOICE_AMOUNT")) AndAlso CNullDec(row("INVOICE_AMOUNT")) = 0) OrElse decInvoiceAmount = 0 Then

                            ' An invoice is dropped when its given amount is zero or its lines sum
                            ' to zero; child rows are deleted before the header, all inside the
                            ' transaction.
                            Using cmdRemoveLines As SqlCommand = New SqlCommand("DELETE FROM FMAIF.SALES_INVOICE_RVL WHERE INVOICE_ID = @InvoiceId;
                                                                DELETE FROM FMAIF.SALES_INVOICE_RVH WHERE INVOICE_ID = @InvoiceId;
                                                                DELETE FROM FMAIF.SALES_INVOICE_POSTINGS WHERE INVOICE_ID = @InvoiceId;
                                                                DELETE FROM FMAIF.SALES_INVOICE_LINES WHERE INVOICE_ID = @InvoiceId;
                                                                DELETE FROM FMAIF.SALES_INVOICES WHERE INVOICE_ID = @InvoiceId;", msqlcon)
                                ' The account is listed with a dot after its first character, so
                                ' 1234500 is shown as 1.234500, which needs at least seven
                                ' characters.
                                cmdRemoveLines.Parameters.AddWithValue("@InvoiceId", row("INVOICE_ID"))
                                ExecuteSQL(cmdRemoveLines, trans, True)
                                'Remove the zero value invoice from the contImportedInvoices list
                                InvList.Remove(row("INVOICE_ID"))
                                'Add zero value invoice to the list zero value invoices
                                lstZeroValueInvoices.Add(row("ACCOUNT").ToString.Substring(0, 1) & "." & row("ACCOUNT").ToString.Substring(1, 6))

                            End Using
                        End If
                    End If

                Next

                'Tell the user about the zero value invoices if any found
                If lstZeroValueInvoices.Count > 0 Then
                    ' The message only informs; the remaining invoices continue to be imported
                    ' once OK is clicked.
                    MsgBox("Zero value invoice(s) identified. Customer Account(s): " & vbCrLf & vbCrLf & String.Join(vbCrLf, lstZeroValueInvoices) & vbCrLf & vbCrLf & "These invoices will not be imported." & vbCrLf & "Click OK to continue.", MsgBoxStyle.Exclamation)
                    Exit Sub

                End If
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Hashes twelve header fields with SHA1 in SQL, both for the new invoices and for every other
    ''' invoice of the company on the interface, and reports the first new invoice whose hash
    ''' matches. The message gives the invoice's position among the imported ones, its amount,
    ''' account and customer name. Returns True when a match is found, leaving Message unchanged
    ''' otherwise.
    ''' </summary>
    Private Function InvoiceAleadyOnInterface(ByVal InvoiceIdList As List(Of String), ByVal trans As SqlTransaction, ByRef Message As String) As Boolean

        Dim dtViewExcel As DataView
        Dim dtViewInt As DataView
        Dim intCount As Integer = 0
        Dim blnInvalidInv As Boolean = False

        Dim lstHashFieldsV1 As New List(Of String)

        If InvoiceIdList.Count > 0 Then

            'The fields on which the hash will be made on.
            lstHashFieldsV1.Add("VOUCHER_GROUP")
            ' Optional fields are wrapped in ISNULL so a missing value does not make the whole
            ' concatenation NULL; the same list builds both hashes, so both queries always compare
            ' identical expressions.
            lstHashFieldsV1.Add("CAST(VOUCHER_DATE as varchar)")
            lstHashFieldsV1.Add("ACCOUNT")
            lstHashFieldsV1.Add("ISNULL(BOOK_TEXT, '')")
            lstHashFieldsV1.Add("ISNULL(OUR_REFERENCE, '')")
            lstHashFieldsV1.Add("ISNULL(CAST(INVOICE_AMOUNT as varchar), '')")
            lstHashFieldsV1.Add("ISNULL(FAO, '')")
            lstHashFieldsV1.Add("ISNULL(CUSTOMER_EMAIL, '')")
            lstHashFieldsV1.Add("ISNULL(ADDITIONAL_HEADING, '')")
            lstHashFieldsV1.Add("ISNULL(CUSTOMER_REFERENCE, '')")
            lstHashFieldsV1.Add("ISNULL(CAST(DESPATCH_DATE as varchar), '')")
            lstHashFieldsV1.Add("ISNULL(CAST(PAYMENT_DUE_DATE as varchar), '')")

            'Get data that was just imported
            Using cmdgetrecords As SqlCommand = New SqlCommand("SELECT INVOICE_AMOUNT, ACCOUNT, CUSTOMER_NAME, 
                                        CONVERT(VARCHAR(40), HASHBYTES('SHA1', " & String.Join("+", lstHashFieldsV1.ToArray) & "), 2) AS RecHash 
                                    FROM [FMAIF].[SALES_INVOICES] WHERE INVOICE_ID IN (" & String.Join(",", InvoiceIdList.ToArray) & ") AND COMPANY = @Company ORDER BY INVOICE_ID", msqlcon)

                cmdgetrecords.Parameters.AddWithValue("@Company", FMACompany)

                ' intCount below counts these rows in INVOICE_ID order, starting at 1.
                dtViewExcel = GetView(cmdgetrecords, trans, True)

            End Using

            ' The comparison covers every other invoice of the same company still on the
            ' interface, not only earlier imports.
            Using cmdgetrecords As SqlCommand = New SqlCommand("SELECT 
                                        CONVERT(VARCHAR(40), HASHBYTES('SHA1', " & String.Join("+", lstHashFieldsV1.ToArray) & "), 2) AS RecHash 
	                                 FROM [FMAIF].[SALES_INVOICES] WHERE INVOICE_ID NOT IN (" & String.Join(",", InvoiceIdList.ToArray) & ") AND COMPANY = @Company", msqlcon)

                cmdgetrecords.Parameters.AddWithValue("@Company", FMACompany)
                dtViewInt = GetView(cmdgetrecords, trans, True)

            End Using

            'Check the records just imported for a hash match with Interface records
            If dtViewInt.Count > 0 Then
                For Each rowImport As System.Data.DataRowView In dtViewExcel
                    intCount += 1
                    ' RowFilter narrows the interface hashes to those equal to this invoice's
                    ' hash; a non-empty result is a match.
                    dtViewInt.RowFilter = "RecHash = '" & rowImport("RecHash") & "'"
                    If dtViewInt.Count > 0 Then
                        Message = "Excel invoice " & intCount & ": There is already a pending invoice on the FMA Sales Invoice Interface for " & vbCrLf &
                        "Net Amount: " & rowImport("INVOICE_AMOUNT") & vbCrLf &
                        "Customer Account: " & rowImport("ACCOUNT").ToString.Substring(0, 1) & "." & rowImport("ACCOUNT").ToString.Substring(1, 6) & vbCrLf &
                        "Customer Name: " & rowImport("CUSTOMER_NAME") & vbCrLf & vbCrLf &
                        "Please review that invoice and ensure it is processed into FMA before considering whether to import this spreadsheet."
                        blnInvalidInv = True
                        Exit For
                    End If
                Next
            End If
        End If
        Return blnInvalidInv

    End Function
#End Region


    'Event handlers
    Private Sub XLSheetsSelection_SheetSelected(Sheet As XLSheetInfo) Handles mXLSheetsSelection.SheetSelected
        ' Raised by the sheet chooser; the chosen start row replaces -1 and lets the import
        ' continue.
        mXLSheetToProcess = Sheet
    End Sub

    Private Sub mXLSheetsSelection_DialogClosed() Handles mXLSheetsSelection.DialogClosed
        ' Clearing the reference is the signal that ends the wait loop in WriteRecordsToDatabase.
        mXLSheetsSelection = Nothing
    End Sub

End Class
