Imports System.Data.OleDb
Imports System.Globalization

Partial Public Class frmSalesInvNewInvoice
	Inherits System.Windows.Forms.Form

#Region " Class Wide Storage "

	''' <summary>
	''' Voucher type codes returned by GetVoucherType; ID and CC map to invoices, CD and IC to
	''' credit notes.
	''' </summary>
	Private Const VT_ID As String = "ID"
	Private Const VT_IC As String = "IC"
	Private Const VT_CC As String = "CC"

#End Region

	'********************************************************************************************************************
#Region " Save Data Routine "

	''' <summary>
	''' Runs the whole save as one sequence: validate, open one transaction, reserve the voucher
	''' number, insert header, detail and posting rows, optionally write recurring vouchers, then
	''' commit. Any failure after the transaction starts goes through SaveFailed, which rolls
	''' everything back and returns False; only a full commit reaches the report step and returns
	''' True.
	''' </summary>
	Private Function SaveData() As Boolean

		Dim strErrorMessage As String

		gTrace.Trace("Begin SaveData()...", 0)

		'Validae the data:
		If Not ValidateInvoice() Then
			'Ensure the usre is aware of invalid data items
			gTrace.Trace("Invoice is Invalid.", 0)
			Return False
		End If

		gTrace.Trace("Invoice is Valid, Begin Transaction...", 0)

		'Ok so far so save, ensure any pending edit of the detail grid are ended
		BindingContext(mdaHeader).EndCurrentEdit()

		'Open the connection and start a transaction
		If mCnn.State = ConnectionState.Closed Then mCnn.Open()
		' From here on every early exit must call SaveFailed, so that the voucher-number fetch,
		' header, detail and posting inserts are undone together.
		mdbTrans = mCnn.BeginTransaction

		'Fetch the voucher number
		mstrVoucherNo = GetVoucherNumberTrans(mstrVoucherGroup, FMACompany, mCnn, mdbTrans)

		gTrace.Trace("Voucher Number Set - '" & mstrVoucherNo & "'", 0)

		' A non-numeric result is treated as a failed reservation; the rollback also undoes
		' whatever the voucher call did through mdbTrans.
		If Not IsNumericTJ(mstrVoucherNo) Then
			'Something failed horribly
			strErrorMessage = "Unable to get voucher number"
			SaveFailed(strErrorMessage)
			Return False
		End If

		'**************************************************************************************
		'Save the Header table
		'**************************************************************************************
		mdaHeader.InsertCommand.Transaction = mdbTrans
		' The insert must run on the same connection and carry the open transaction, or ADO.NET
		' refuses to execute it while a local transaction is pending.
		mdaHeader.InsertCommand.Connection = mCnn

		Try
			' ToTable builds a new table whose rows are all in the Added state, so Update sends
			' every row visible through the default view to InsertCommand, regardless of the
			' original rows' states.
			Dim dtHeaderChanges As DataTable = mdtHeader.DefaultView.ToTable()
			mdaHeader.Update(dtHeaderChanges)

			gTrace.Trace("Header Saved, Invoice_id - " & iInvoiceId, 0)
		Catch ex As Exception
			gTrace.TraceException(ex)
			SaveFailed(LGS("litInvInvoiceHeader", "Invoice Header"))
			Return False
		End Try

		'**************************************************************************************
		'Save the Detail table
		'**************************************************************************************
		mdaDetails.InsertCommand.Transaction = mdbTrans
		mdaDetails.InsertCommand.Connection = mCnn

		LGS("litInvInvoiceDetails", "Invoice Details")

		Try
			' Same copy-and-insert approach as the header; the local name is reused but it holds
			' the detail rows.
			Dim dtHeaderChanges As DataTable = mdtDetails.DefaultView.ToTable()
			mdaDetails.Update(dtHeaderChanges)

			gTrace.Trace("Invoice Lines Saved, Invoice_id - " & iInvoiceId, 0)
		Catch ex As Exception
			gTrace.TraceException(ex)
			SaveFailed(LGS("litInvInvoiceDetails", "Invoice Details"))
			Return False
		End Try

		gTrace.Trace("Invoice Lines Saved...", 0)

		'**************************************************************************************
		'Post the FMA Postings Log
		'**************************************************************************************
		Try
			' Any exception thrown while building or inserting the posting rows lands here and
			' rolls back the invoice header and details as well.
			WriteFMAPostings()

		Catch ex As Exception
			gTrace.TraceException(ex)
			SaveFailed(LGS("litInvInvoicePosting", "Invoice Posting"))
			Return False
		End Try


		'**************************************************************************************
		'Process the Recurring Vouchers Generation (if requested)
		'**************************************************************************************
		If RecurringVouchersHaveBeenRequested() Then
			Try
				' Recurring vouchers are written in the same transaction, so a failure here also
				' discards the invoice and its postings.
				WriteFMAPostingsRV()
			Catch ex As Exception
				gTrace.TraceException(ex)
				SaveFailed(LGS("litInvRecurringVouchers", "Recurring Vouchers"))
				Return False
			End Try
		End If

		'No errors so far?
		'Commit data save and close the connection
		mdbTrans.Commit()
		' Committing before the label and report steps means a failure while printing or emailing
		' leaves the saved invoice in place.
		mCnn.Close()

		'Ensure anything to be viewed by the user is viewable...
		lblHdrTtlInvoiceNo.Text = LGS("litInvoiceNo", "Invoice No.", modLanguage.TextSuffixes.tsColon)
		lblHdrInvoiceNo.Text = mstrVoucherGroup & "-" & mstrVoucherNo

		lblHdrTtlInvoiceNo.Visible = True
		lblHdrInvoiceNo.Visible = True

		'Initialise the report for the default printer (include the invoiceid and set the 
		'report so generation is forced rather than reading the reports table
		ActiveReports = New clsActiveReports(clsActiveReports.arDocument.ardFMASalesInvoice, FMACompany)
		ActiveReports.PrintFormHeaderCaptionLeft = LGS("litInvInvoiceNew", "Create a New Invoice") & " - " & tjtxtCustomer.FMADescription
		ActiveReports.ShowMultiplePrinters = True
		ActiveReports.DefaultToReprint = False
		ActiveReports.DocumentId = iInvoiceId
		ActiveReports.ForceDocumentGeneration = True
		ActiveReports.SetupForNewInvoice = True

		' The customer's email is offered as the default only when it is neither null nor blank;
		' this reads the first row of mdvCustomerDetails, so at least one row must exist.
		If Not IsDBNull(mdvCustomerDetails(0)("Email_ZENVIVIA")) Then
			If mdvCustomerDetails(0)("Email_ZENVIVIA").ToString.Trim.Length > 0 Then ActiveReports.DefaultEmailAdress = mdvCustomerDetails(0)("Email_ZENVIVIA").ToString
		End If
		' Calls the print button handler directly, with no event arguments, so the print dialog
		' opens straight after a successful save.
		ActiveReports.arvPrinterButton_Click(Me, Nothing)

		'Return Success
		Return True

	End Function


	''' <summary>
	''' Rolls back and closes the shared connection before telling the user which part failed; the
	''' message passed in appears in brackets under the general failure text.
	''' </summary>
	Private Sub SaveFailed(ByRef ErrorMessage As String)
		mdbTrans.Rollback()
		mCnn.Close()

		'Note the that batch was not inserted..
		MsgBoxTJ(LGS("msgFailSave", "Unable To save data") & vbNewLine & "(" & ErrorMessage & ")" & vbNewLine & vbNewLine)

	End Sub

#End Region


	'********************************************************************************************************************
#Region " Write FMA Post routines"

	'Writes teh FMA Posting Files
	Private Sub WriteFMAPostings()
		Dim strSQL As String
		Const iQuoteCount As Integer = OleDbType.Char 'the 129 is eqivalent to a double quote (")
		Const iNoQuoteCount As Integer = OleDbType.Numeric
		Dim strQuote As String

		'DEFAULT QUOTE CHARACTER TO USE
		strQuote = iQuoteCount

		'IF USING SQL SERVER; Wrap data values in single quotes
		If DBIsSQLServer() = True Then strQuote = OleDbType.VarChar 'This is the eqiv of a single quote

		'Establish select and insert commands (select used for primary key found checking, insert needs wrapping for different data types...)
		'Header
		strSQL = "SELECT INVOICE_ID, SOURCE, FMA_USER_ID, COMPANY, BOOK_DATE_YMD, PERIOD_YYPP, VOUCHER_GROUP, VOUCHER_NUMBER, " _
				 & "VOUCHER_DATE_YMD, REFERENCE, ACCOUNT, CURRENCY, BOOK_TEXT" & vbNewLine _
				 & "                                , DISCOUNT_PERC, VOUCHER_TYPE, CONVERSION_RATE FROM FMAIF.TRANS_INV_HEADER WHERE 1=2"
		' WHERE 1=2 returns no rows; the Fill calls below use it only to give the posting tables
		' their columns.
		mSQLSelectCmdPostingsHeader = New OleDbCommand(strSQL, mCnn, mdbTrans)

		' Each ~...~ group carries a parameter name, one of the quote constants, a width and the
		' target column, and GenerateParamsOleDbSQLCommand reads them; numeric columns always use
		' iNoQuoteCount, while text and date columns use strQuote, which depends on DBIsSQLServer.
		strSQL = "INSERT INTO FMAIF.TRANS_INV_HEADER (INVOICE_ID, SOURCE, FMA_USER_ID, COMPANY, BOOK_DATE_YMD, PERIOD_YYPP, " _
				& "VOUCHER_GROUP, VOUCHER_NUMBER, VOUCHER_DATE_YMD, REFERENCE, ACCOUNT, CURRENCY, BOOK_TEXT" & vbNewLine _
				& "                                , DISCOUNT_PERC, VOUCHER_TYPE, CONVERSION_RATE)" _
				& " VALUES(~InvoiceId," & iNoQuoteCount & ",10,INVOICE_ID~,~Source," & strQuote & ",6,SOURCE~,~UserId," & strQuote & ",3,FMA_USER_ID~,~Company," & strQuote & ",3,COMPANY~,~BookDate," & strQuote & ",6,BOOK_DATE_YMD~,~Period," & strQuote & ",4,PERIOD_YYPP~,~VoucherGroup," & strQuote & ",2,VOUCHER_GROUP~,~VoucherNumber," & strQuote & ",6,VOUCHER_NUMBER~,~VoucherDate," & strQuote & ",6,VOUCHER_DATE_YMD~,~Reference," & strQuote & ",12,REFERENCE~,~Account," & strQuote & ",7,ACCOUNT~,~Currency," & strQuote & ",3,CURRENCY~,~BookText," & strQuote & ",12,BOOK_TEXT~,~DiscountPerc," & iNoQuoteCount & ",5,DISCOUNT_PERC~,~VoucherType," & strQuote & ",2,VOUCHER_TYPE~,~ConversionRate," & strQuote & ",7,CONVERSION_RATE~)"
		mSQLInsertCmdPostingsHeader = New OleDbCommand(strSQL, mCnn, mdbTrans)
		GenerateParamsOleDbSQLCommand(mSQLInsertCmdPostingsHeader)    'must be called after creation of the insert command!

		'Setup the postings Data Table schema from the DB as required
		'Wire up the select and insert commands
		With mdaPostingsHeader
			.SelectCommand = mSQLSelectCmdPostingsHeader  ' we need to specify how to select objects from the database
			.InsertCommand = mSQLInsertCmdPostingsHeader  ' we need to specify how to add objects to the database
		End With
		' Clearing first stops rows left over from an earlier failed save attempt from being
		' inserted a second time.
		mdtPostingsHeader.Clear()
		mdaPostingsHeader.Fill(mdtPostingsHeader)

		'Lines
		strSQL = "SELECT INVOICE_ID, DETAIL_ID, ACCOUNT, DEBIT_OR_CREDIT, NET_AMOUNT_HOME, VAT_CODE, VAT_HOME, CURRENCY, " _
				   & "NET_AMOUNT_ACT, BOOK_TEXT, V_CODE, A_CODES, V_CODE_2, A_CODES_2, MATCH_NO, VAT_ACTUAL" & vbNewLine _
				   & "                                FROM FMAIF.TRANS_INV_DETAIL WHERE 1=2"
		mSQLSelectCmdPostingsLines = New OleDbCommand(strSQL, mCnn, mdbTrans)

		strSQL = "INSERT INTO FMAIF.TRANS_INV_DETAIL (INVOICE_ID, DETAIL_ID, ACCOUNT, DEBIT_OR_CREDIT, NET_AMOUNT_HOME, " _
							& "VAT_CODE, VAT_HOME, CURRENCY, NET_AMOUNT_ACT, BOOK_TEXT, V_CODE, " & vbNewLine _
							& "                                A_CODES, V_CODE_2, A_CODES_2, MATCH_NO, VAT_ACTUAL)" _
							& " VALUES(~InvoiceId," & iNoQuoteCount & ",10,INVOICE_ID~,~DetailId," & iNoQuoteCount & ",10,DETAIL_ID~,~Account," & strQuote & ",7,ACCOUNT~,~DebitOrCredit," & strQuote & ",1,DEBIT_OR_CREDIT~,~NetAmountHome," & iNoQuoteCount & ",11,NET_AMOUNT_HOME~,~VATCode," & strQuote & ",2,VAT_CODE~,~VATHome," & iNoQuoteCount & ",11,VAT_HOME~,~Currency," & strQuote & ",3,CURRENCY~,~NetAmountAct," & iNoQuoteCount & ",11,NET_AMOUNT_ACT~,~BookText," & strQuote & ",12,BOOK_TEXT~,~VCode," & strQuote & ",1,V_CODE~,~ACodes," & strQuote & ",12,A_CODES~,~VCode2," & strQuote & ",1,V_CODE_2~,~ACodes2," & strQuote & ",12,A_CODES_2~,~MatchNo," & strQuote & ",8,MATCH_NO~,~VATActual," & iNoQuoteCount & ",11,VAT_ACTUAL~)"
		mSQLInsertCmdPostingsLines = New OleDbCommand(strSQL, mCnn, mdbTrans)
		GenerateParamsOleDbSQLCommand(mSQLInsertCmdPostingsLines)    'must be called after creation of the insert command!

		With mdaPostingsLines
			.SelectCommand = mSQLSelectCmdPostingsLines  ' we need to specify how to select objects from the database
			.InsertCommand = mSQLInsertCmdPostingsLines  ' we need to specify how to add objects to the database
		End With
		mdtPostingsLines.Clear()
		mdaPostingsLines.Fill(mdtPostingsLines)

		'Totals
		strSQL = "SELECT INVOICE_ID, DUE_DATE_YMD, DISC_DATE_YMD, DISCOUNT_ACTUAL, GROSS_HOME, GROSS_ACTUAL, VAT_HOME, " _
				  & "VAT_ACTUAL, VAT_CODE, MATCH_NO" & vbNewLine _
				  & "                                FROM FMAIF.TRANS_INV_TOTALS WHERE 1=2"
		mSQLSelectCmdPostingsTotals = New OleDbCommand(strSQL, mCnn, mdbTrans)

		strSQL = "INSERT INTO FMAIF.TRANS_INV_TOTALS (INVOICE_ID, DUE_DATE_YMD, DISC_DATE_YMD, DISCOUNT_ACTUAL, GROSS_HOME, " _
			   & "GROSS_ACTUAL, VAT_HOME, VAT_ACTUAL, VAT_CODE, MATCH_NO)" _
			   & " VALUES(~InvoiceId," & iNoQuoteCount & ",10,INVOICE_ID~,~DueDate," & strQuote & ",6,DUE_DATE_YMD~,~DiscDate," & strQuote & ",6,DISC_DATE_YMD~,~DiscountActual," & iNoQuoteCount & ",11,DISCOUNT_ACTUAL~,~GrossHome," & iNoQuoteCount & ",11,GROSS_HOME~,~GrossActual," & iNoQuoteCount & ",11,GROSS_ACTUAL~,~VATHome," & iNoQuoteCount & ",11,VAT_HOME~,~VATActual," & iNoQuoteCount & ",11,VAT_ACTUAL~,~VATCode," & strQuote & ",2,VAT_CODE~,~MatchNo," & strQuote & ",8,MATCH_NO~)"
		mSQLInsertCmdPostingsTotals = New OleDbCommand(strSQL, mCnn, mdbTrans)
		GenerateParamsOleDbSQLCommand(mSQLInsertCmdPostingsTotals)    'must be called after creation of the insert command!

		With mdaPostingsTotals
			.SelectCommand = mSQLSelectCmdPostingsTotals  ' we need to specify how to select objects from the database
			.InsertCommand = mSQLInsertCmdPostingsTotals  ' we need to specify how to add objects to the database
		End With
		mdtPostingsTotals.Clear()
		mdaPostingsTotals.Fill(mdtPostingsTotals)

		Dim strOurRef As String

		'SORT out tje vaule of tjtxtOurReference to posting can use it.
		strOurRef = GetCharTrans(tjtxtOurReference.Text.Trim, True)
		' The reference is kept to 12 characters: empty input becomes 12 spaces, and a
		' 15-character value such as "ABCDEFGHIJKLMNO" is cut to "ABCDEFGHIJKL"; lengths from 1 to
		' 12 pass unchanged.
		If Len(strOurRef) = 0 Then
			'Pad with a default length
			strOurRef = strOurRef.PadLeft(12)

		ElseIf Len(strOurRef) > 12 Then
			'remove any chars beyond the db field width
			strOurRef = strOurRef.Substring(0, 12)

		End If

		' The header row added below follows the SELECT column order: source "FMAInv", period
		' "0000", book and voucher dates as yyMMdd, the customer code with its dots removed, and
		' the 7-character rate string.
		Dim strVoucherType As String
		Dim FMAPostingType As modAppPublic.FMAPostingTypes
		Dim blnDiscPercEditable As Boolean = Not tjnumDiscPerc.ReadOnly
		' Stays -1 unless the discount percentage field is editable and has a value; the discount
		' amount in the totals row uses the opposite test, so at most one of the two carries a
		' real value.
		Dim dblSalesDiscount As Object = -1D

		'BOTH INVOICE AND CREDIT NOTES NEED DISCOUNT ENTERED AS A POSITVE NUMBER
		'OTHERWISE FMA DOES ODD THING TO THE DATE
		If blnDiscPercEditable And tjnumDiscPerc.ValueIsDbNull = False Then
			'There is an entry in this field and this is a sales invoice or credit note
			'save as a non zero value
			dblSalesDiscount = DBValueCorrection(CDec(tjnumDiscPerc.Value))
		End If

		strVoucherType = GetVoucherType(mstrVoucherGroup)
		' Any other voucher type leaves FMAPostingType at its default, so lines then post as
		' credits.
		Select Case strVoucherType
			Case VT_CD, VT_IC : FMAPostingType = modAppPublic.FMAPostingTypes.fmaPosting_CreditNote
			Case VT_ID, VT_CC : FMAPostingType = modAppPublic.FMAPostingTypes.fmaPosting_Invoice
		End Select

		'SORT URRENCY CONVENTIONS (IF REQUIRED
		'Establish teh currency code
		Dim strConvRate As String = Space(7)
		Dim dblConvRate As Decimal
		Dim blnConvFromHome As Boolean = True

		' A rate switches posting to two currencies: home amounts come from the grid's HOME_
		' columns and the entered amounts become the actual values.
		If tjnumCurrencyRate.ValueIsDbNull = False Then
			blnConvFromHome = False
			dblConvRate = CDec(tjnumCurrencyRate.Value)
			strConvRate = dblConvRate.ToString(CultureInfo.CurrentUICulture.NumberFormat)

			'convert to 7 charas
			If strConvRate.Length > 7 Then
				' The rate is fixed to 7 characters: 1.2345 gives " 1.2345" (left-padded), while
				' 1.23456789 is cut to "1.23456"; the decimal separator follows the current UI
				' culture.
				strConvRate = strConvRate.Substring(0, 7)
			Else
				strConvRate = Space(7 - strConvRate.Length) & strConvRate
			End If

		End If


		'********************************************************************************************************************
		'POSTINGS HEADERS WRITE
		Me.mdtPostingsHeader.Rows.Add( _
			iInvoiceId, _
			"FMAInv", _
		 gApp.CurrentFMAUser.UserID, _
		 FMACompany, _
		 mdatBookDate.ToString("yyMMdd"), _
		 "0000", _
		 mstrVoucherGroup, _
		 mstrVoucherNo, _
		 mdatVoucherDate.ToString("yyMMdd"), _
		 strOurRef, _
		 tjtxtCustomer.Text.Replace(".", ""), _
		 GetTransCurrencyCode(), _
		 tjtxtPosBookText.Text.Trim, _
		 dblSalesDiscount, _
		 strVoucherType, _
		 strConvRate _
	 )
		'********************************************************************************************************************

		'********************************************************************************************************************
		'POSTINGS LINES WRITE

		'Write line items
		Dim strLineDebitOrCredit As String = "C"
		' One posting line is written per non-fixed grid row, all with the same debit/credit flag
		' for the invoice.
		Dim iCtr As Integer
		Dim dblLineNetHome As Decimal
		Dim dblLineVATHome As Decimal
		Dim dblLineNetAct As Decimal
		Dim dblLineVATAct As Decimal
		Dim strPostColumn1a As String 'Cost Centre or A-Code or F-Code
		Dim strPostColumn1b As String

		If FMAPostingType = modAppPublic.FMAPostingTypes.fmaPosting_CreditNote Then strLineDebitOrCredit = "D" 'customer credit note posted to co/a as a debit

		' Starting at Rows.Fixed skips the grid's header rows.
		For iCtr = fgPosting.Rows.Fixed To fgPosting.Rows.Count - 1
			dblLineNetHome = fgPosting.Rows(iCtr)("AMOUNT")
			dblLineVATHome = fgPosting.Rows(iCtr)("AMOUNT_VAT")
			dblLineNetAct = 0
			dblLineVATAct = 0

			If blnConvFromHome = False Then
				dblLineNetHome = fgPosting.Rows(iCtr)("HOME_AMOUNT_NET")
				' Home VAT is derived from the grid, for example a gross of 120 and a net of 100
				' give 20.
				dblLineVATHome = fgPosting.Rows(iCtr)("HOME_AMOUNT_GROSS") - fgPosting.Rows(iCtr)("HOME_AMOUNT_NET")
				dblLineNetAct = fgPosting.Rows(iCtr)("AMOUNT")
				dblLineVATAct = fgPosting.Rows(iCtr)("AMOUNT_VAT")
			End If

			'sort out post column 1 to location irrespective of award value
			If CNullStr(fgPosting.Rows(iCtr)("COST_CENTRE")).Trim.Length > 0 And CNullStr(fgPosting.Rows(iCtr)("PROJECT")).Trim.Length > 0 Then
				' Cost centre and project take priority; an A code is used only when both are
				' blank, and an F code only when the A code is blank as well. Both together post
				' as "B" with the project followed by the cost centre.
				strPostColumn1a = "B"
				strPostColumn1b = fgPosting.Rows(iCtr)("PROJECT") & fgPosting.Rows(iCtr)("COST_CENTRE")

			ElseIf CNullStr(fgPosting.Rows(iCtr)("COST_CENTRE")).Trim.Length > 0 And CNullStr(fgPosting.Rows(iCtr)("PROJECT")).Trim.Length = 0 Then
				strPostColumn1a = "C"
				' A cost centre alone is left-padded with 7 spaces, so a 5-character cost centre
				' fills the 12-character field.
				strPostColumn1b = Space(7) & fgPosting.Rows(iCtr)("COST_CENTRE")

			ElseIf CNullStr(fgPosting.Rows(iCtr)("COST_CENTRE")).Trim.Length = 0 And CNullStr(fgPosting.Rows(iCtr)("PROJECT")).Trim.Length > 0 Then
				strPostColumn1a = "P"
				strPostColumn1b = fgPosting.Rows(iCtr)("PROJECT") & Space(5)


			ElseIf CNullStr(fgPosting.Rows(iCtr)("A_CODE")).Trim.Length > 0 Then
				strPostColumn1a = "A"
				' The A code is right-padded to 12, so "AB" becomes "AB" followed by 10 spaces.
				strPostColumn1b = fgPosting.Rows(iCtr)("A_CODE") & Space(12 - fgPosting.Rows(iCtr)("A_CODE").ToString.Length())

			ElseIf CNullStr(fgPosting.Rows(iCtr)("F_CODE")).Trim.Length > 0 Then
				strPostColumn1a = "F"
				Dim strFCode As String
				strFCode = fgPosting.Rows(iCtr)("ASSET_LEDGER").ToString & fgPosting.Rows(iCtr)("F_CODE").ToString
				' Asset ledger and F code are joined and padded to 12; a combined length above 12
				' gives Space a negative count, which raises an exception that SaveData turns into
				' a rollback.
				strPostColumn1b = strFCode & Space(12 - strFCode.Length)

			Else
				' With no cost centre, project or code, blank fields of the same widths are
				' written.
				strPostColumn1a = Space(1)
				strPostColumn1b = Space(12)

			End If

			' DETAIL_ID is numbered 1, 2, 3 and so on, because the table was cleared and filled
			' empty before the loop. The second code pair and MATCH_NO are always blank, and
			' account dots are removed as for the customer.
			Me.mdtPostingsLines.Rows.Add( _
			 iInvoiceId, _
			 mdtPostingsLines.Rows.Count + 1, _
			 fgPosting.Rows(iCtr)("CONTRA_ACCOUNT").ToString.Replace(".", ""), _
			 strLineDebitOrCredit, _
			 DBValueCorrection(dblLineNetHome), _
			 fgPosting.Rows(iCtr)("VAT_CODE"), _
			 DBValueCorrection(dblLineVATHome), _
			 GetTransCurrencyCode(), _
			 DBValueCorrection(dblLineNetAct), _
			 fgPosting.Rows(iCtr)("BOOK_TEXT"), _
			 strPostColumn1a, _
			 strPostColumn1b, _
			 Space(1), _
			 Space(12), _
			 Space(1), _
			 DBValueCorrection(dblLineVATAct) _
			 )

		Next

		'********************************************************************************************************************
		'POSTINGS TOTALS WRITE
		Dim strDueDate As String = "000000"
		Dim strDiscDate As String = "000000"
		Dim dblDiscActual As Decimal
		Dim dblGrossHome As Decimal
		Dim dblGrossAct As Decimal
		Dim dblVATHome As Decimal
		Dim dblVATAct As Decimal

		' An empty due date or discount date is written as "000000" rather than null.
		If tjdatDueDate.ValueIsDbNull = False Then
			strDueDate = CDate(tjdatDueDate.Value).ToString("yyMMdd")
		End If
		If tjdatDiscDate.ValueIsDbNull = False Then
			strDiscDate = CDate(tjdatDiscDate.Value).ToString("yyMMdd")
		End If

		' Remains -1 when the percentage field is read-only or a percentage was entered.
		dblDiscActual = -1
		If blnDiscPercEditable And tjnumDiscPerc.ValueIsDbNull Then
			dblDiscActual = DBValueCorrection(CDec(tjnumDiscount.Value))
		End If

		' Without a currency rate, the actual gross and VAT stay 0 and only home values are
		' posted.
		dblGrossHome = DBValueCorrection(mdecInvoiceGross.Value)
		dblGrossAct = 0
		dblVATHome = DBValueCorrection(mdecInvoiceVAT.Value)
		dblVATAct = 0

		If blnConvFromHome = False Then
			'There was a currency symbol entered. If there are no other  currency conversions the first wil be present
			Dim dblSalesHomeCreditTotal As Decimal

			'Users use home currency amounts
			dblGrossHome = DBValueCorrection(mdecTotalHome.Value)
			dblGrossAct = DBValueCorrection(mdecInvoiceGross.Value)

			' Home VAT is what remains of the home total after the rounded home net. For example,
			' a total of 132, a net of 100 and a rate of 1.1 give 132 − 110.00 = 22.
			dblSalesHomeCreditTotal = mdecTotalHome - Decimal.Round((mdecInvoiceNet * mdecCurrencyConversion), 2, MidpointRounding.AwayFromZero) ' create a gross of vat

			dblVATHome = DBValueCorrection(dblSalesHomeCreditTotal)
			dblVATAct = DBValueCorrection(mdecInvoiceVAT.Value)

		End If

		' One totals row per invoice, carrying the VAT code selected in the combo and a fixed
		' MATCH_NO of "+".
		Me.mdtPostingsTotals.Rows.Add( _
			iInvoiceId, _
			strDueDate, _
			strDiscDate, _
			dblDiscActual, _
			dblGrossHome, _
			dblGrossAct, _
			dblVATHome, _
			dblVATAct, _
			tjcboVATCode.SelectedValue, _
			"+" _
		)
		'********************************************************************************************************************

		'Write the 3 tables and update their related data adapters with transaction.

		mdaPostingsHeader.InsertCommand.Transaction = mdbTrans
		mdaPostingsLines.InsertCommand.Transaction = mdbTrans
		mdaPostingsTotals.InsertCommand.Transaction = mdbTrans

		' Header, lines and totals are inserted in that order; an exception from any Update
		' propagates to SaveData, which rolls back the whole transaction.
		mdaPostingsHeader.Update(mdtPostingsHeader)
		mdaPostingsLines.Update(mdtPostingsLines)
		mdaPostingsTotals.Update(mdtPostingsTotals)

	End Sub


#End Region

End Class
