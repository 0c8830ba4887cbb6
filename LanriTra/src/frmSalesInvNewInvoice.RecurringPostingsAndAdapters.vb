Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic


Partial Public Class frmSalesInvNewInvoice
    Inherits System.Windows.Forms.Form

#Region "Module-Level Variables"

#End Region

#Region "Controls"
#End Region

    ''' <summary>
    ''' Builds the insert commands for EUROBS.REUSE and EUROBS.REUSEL, adds one header row and one
    ''' line row per fgPostingRV data row, and writes them in the current transaction. iInvoiceId
    ''' must already hold the saved invoice's id, because both tables use it in REUSE_DBKEY.
    ''' </summary>
    Private Sub WriteFMAPostingsRV()
        Dim strSQL As String
        Dim strFldDelim As String
        Dim intRVLine As Integer
        Dim intFMALine As Integer
        Dim intTMVTotal As Integer
        '
        strFldDelim = OleDbType.Char
        ' The type code put in every text placeholder is different when the database is SQL
        ' Server.
        If DBIsSQLServer() Then strFldDelim = OleDbType.VarChar
        '
        'REUSE Table ...
        strSQL = "SELECT REUSE_DBKEY, DESCRIPTION, VOUCHER_GROUP, CURRENCY, OCCURRENCES_USED, REUSE_LINE_COUNT, CREATED_DATE, CREATED_BY_S, AMENDED_DATE, AMENDED_TIME, AMENDED_BY_S, POSTED_VOU_NO,
                                        START_BOOK_DATE, NEXT_BOOK_DATE, DAY_OF_PERIOD, FREQUENCY_DAYS, OCCURRENCES, TOTAL_DEBITS, CUMUL_DEBITS FROM EUROBS.REUSE WHERE 1=2"
        ' Create the Select Command.
        mSQLSelectCmdPostingsHeaderRV = New OleDbCommand(strSQL, mCnn, mdbTrans)
        ' Each ~...~ group in VALUES gives a name, a type code, a size and a source column;
        ' GenerateParamsOleDbSQLCommand builds the command's parameter collection from this text.
        strSQL = "INSERT INTO EUROBS.REUSE (REUSE_DBKEY, DESCRIPTION, VOUCHER_GROUP, CURRENCY, OCCURRENCES_USED, REUSE_LINE_COUNT, CREATED_DATE, CREATED_BY_S, AMENDED_DATE, AMENDED_TIME, AMENDED_BY_S, POSTED_VOU_NO,
                                        START_BOOK_DATE, NEXT_BOOK_DATE, DAY_OF_PERIOD, FREQUENCY_DAYS, OCCURRENCES, TOTAL_DEBITS, CUMUL_DEBITS) VALUES(~REUSE_DBKEY," & strFldDelim & ",20,REUSE_DBKEY~,~DESCRIPTION," & strFldDelim & ",40,DESCRIPTION~,~VOUCHER_GROUP," & strFldDelim & ",2,VOUCHER_GROUP~,~CURRENCY," & strFldDelim & ",3,CURRENCY~,~OCCURRENCES_USED," & strFldDelim & ",2,OCCURRENCES_USED~,~REUSE_LINE_COUNT," & strFldDelim & ",4,REUSE_LINE_COUNT~,~CREATED_DATE," & strFldDelim & ",8,CREATED_DATE~,~CREATED_BY_S," & strFldDelim & ",4,CREATED_BY_S~,~AMENDED_DATE," & strFldDelim & ",8,AMENDED_DATE~,~AMENDED_TIME," & strFldDelim & ",6,AMENDED_TIME~,~AMENDED_BY_S," & strFldDelim & ",4,AMENDED_BY_S~,~POSTED_VOU_NO," & strFldDelim & ",6,POSTED_VOU_NO~,~START_BOOK_DATE," & strFldDelim & ",8,START_BOOK_DATE~,~NEXT_BOOK_DATE," & strFldDelim & ",8,NEXT_BOOK_DATE~,~DAY_OF_PERIOD," & strFldDelim & ",2,DAY_OF_PERIOD~,~FREQUENCY_DAYS," & strFldDelim & ",2,FREQUENCY_DAYS~,~OCCURRENCES," & strFldDelim & ",2,OCCURRENCES~,~TOTAL_DEBITS," & OleDbType.Numeric & ",11,TOTAL_DEBITS~,~TOTAL_DEBITS," & OleDbType.Numeric & ",11,CUMUL_DEBITS~)"
        ' Create the Insert Command.
        mSQLInsertCmdPostingsHeaderRV = New OleDbCommand(strSQL, mCnn, mdbTrans)
        'Generate the oleDbParameter collection
        GenerateParamsOleDbSQLCommand(mSQLInsertCmdPostingsHeaderRV)

        ' Each command is attached to the adapter before Fill, because Fill runs the select.
        With mdaPostingsHeaderRV
            .SelectCommand = mSQLSelectCmdPostingsHeaderRV
            .InsertCommand = mSQLInsertCmdPostingsHeaderRV
        End With
        ' WHERE 1=2 returns no rows, so Fill only brings in the columns, leaving an empty table
        ' whose column order the Rows.Add arrays below must match.
        mdtPostingsHeaderRV.Clear()
        mdaPostingsHeaderRV.Fill(mdtPostingsHeaderRV)
        '
        'REUSEL Table ...
        strSQL = "SELECT REUSE_DBKEY, ACCOUNT_8, ANALYSIS_TYPE_S, ANALYSIS_CODE, EXTENDED_TEXT, REUSE_AMOUNT, DEBIT_CREDIT_S, REUSE_SEQUENCE, SET_NO, SET_LINE_NO, REUSE_AMT_FINAL, CURR_AMT, CURR_AMT_FINAL
                                FROM EUROBS.REUSEL WHERE 1=2"
        ' Create the Select Command.
        mSQLSelectCmdPostingsLinesRV = New OleDbCommand(strSQL, mCnn, mdbTrans)
        ' The money columns use the numeric type with size 11; the text and code columns use the
        ' delimiter type chosen above.
        strSQL = "INSERT INTO EUROBS.REUSEL (REUSE_DBKEY, ACCOUNT_8, ANALYSIS_TYPE_S, ANALYSIS_CODE, EXTENDED_TEXT, REUSE_AMOUNT, DEBIT_CREDIT_S, REUSE_SEQUENCE, SET_NO, SET_LINE_NO, REUSE_AMT_FINAL, CURR_AMT, CURR_AMT_FINAL) VALUES(~REUSE_DBKEY," & strFldDelim & ",20,REUSE_DBKEY~,~ACCOUNT_8," & strFldDelim & ",8,ACCOUNT_8~,~ANALYSIS_TYPE_S," & strFldDelim & ",2,ANALYSIS_TYPE_S~,~ANALYSIS_CODE," & strFldDelim & ",12,ANALYSIS_CODE~,~EXTENDED_TEXT," & strFldDelim & ",20,EXTENDED_TEXT~,~REUSE_AMOUNT," & OleDbType.Numeric & ",11,REUSE_AMOUNT~,~DEBIT_CREDIT_S," & strFldDelim & ",2,DEBIT_CREDIT_S~,~REUSE_SEQUENCE," & strFldDelim & ",4,REUSE_SEQUENCE~,~SET_NO," & strFldDelim & ",2,SET_NO~,~SET_LINE_NO," & strFldDelim & ",2,SET_LINE_NO~,~REUSE_AMT_FINAL," & OleDbType.Numeric & ",11,REUSE_AMT_FINAL~,~CURR_AMT," & OleDbType.Numeric & ",11,CURR_AMT~,~CURR_AMT_FINAL," & OleDbType.Numeric & ",11,CURR_AMT_FINAL~)"
        ' Create the Insert Command.
        mSQLInsertCmdPostingsLinesRV = New OleDbCommand(strSQL, mCnn, mdbTrans)
        'Generate the oleDbParameter collection
        GenerateParamsOleDbSQLCommand(mSQLInsertCmdPostingsLinesRV)

        With mdaPostingsLinesRV
            .SelectCommand = mSQLSelectCmdPostingsLinesRV
            .InsertCommand = mSQLInsertCmdPostingsLinesRV
        End With
        ' Clearing first keeps rows from an earlier call from being inserted a second time.
        mdtPostingsLinesRV.Clear()
        mdaPostingsLinesRV.Fill(mdtPostingsLinesRV)
        '
        Dim strSetNo12 As String, strSetNo34 As String

        ' strSetNo12 fills DAY_OF_PERIOD and strSetNo34 fills FREQUENCY_DAYS; for example, a day
        ' value of 5 gives "05".
        strSetNo12 = "99"
        If optRVDaynnOfPeriod.Checked = True Then
            strSetNo12 = CInt(tjnumRVDaynnOfPeriod.Value).ToString("00")
        End If
        strSetNo34 = "00"
        ' TOTAL_DEBITS adds the AMOUNT of each fgPosting row flagged USE_RECURRING_VOUCHER, in
        ' hundredths; flagged rows of 10.50 and 4.25 give 1475.
        intTMVTotal = 0
        With fgPosting
            ' Fixed rows are header rows of the grid, so only data rows are read.
            For intFMALine = .Rows.Fixed To .Rows.Count - 1
                If CBool(.Rows(intFMALine)("USE_RECURRING_VOUCHER")) Then
                    intTMVTotal += .Rows(intFMALine)("AMOUNT") * 100
                End If
            Next
        End With
        ' 
        ' Add a new header row ...
        mdtPostingsHeaderRV.Rows.Add( _
                {"0" & FMACompany & "FMAINV" & iInvoiceId.ToString("0000000000"), _
                 "", _
                 mstrVoucherGroup, _
                 GetTransCurrencyCode(), _
                 "00", _
                 (fgPostingRV.Rows.Count - fgPostingRV.Rows.Fixed).ToString("0000"), _
                 ServerDateTime.ToString("yyyyMMdd"), _
                 gApp.CurrentFMAUser.UserID, _
                 ServerDateTime.ToString("yyyyMMdd"), _
                 ServerDateTime.ToString("HHmmss"), _
                 gApp.CurrentFMAUser.UserID, _
                 mstrVoucherNo, _
                 CDate(tjDatRVFromDate.Value).ToString("yyyyMMdd"), _
                 mdatBookDate.ToString("yyyyMMdd"), _
                 strSetNo12, _
                 strSetNo34, _
                 CInt(tjnumOccurrences.Value).ToString("00"), _
                 intTMVTotal, _
                 0 _
                })
        '
        ' Add new line rows ...
        With fgPostingRV
            ' Works out the analysis type and the 12-character analysis code from the row's cost
            ' centre, project and A_CODE.
            For intRVLine = .Rows.Fixed To .Rows.Count - 1
                Dim strAnalType As String = ""
                Dim strAnalCode As String = ""
                ' With both set, the type is "B" and the code is project followed by cost centre.
                If CNullStr(.Rows(intRVLine)("COST_CENTRE")).Trim.Length > 0 And CNullStr(.Rows(intRVLine)("PROJECT")).Trim.Length > 0 Then
                    strAnalType = "B"
                    strAnalCode = .Rows(intRVLine)("PROJECT") & .Rows(intRVLine)("COST_CENTRE")
                ElseIf CNullStr(.Rows(intRVLine)("COST_CENTRE")).Trim.Length > 0 And CNullStr(.Rows(intRVLine)("PROJECT")).Trim.Length = 0 Then
                    strAnalType = "C"
                    strAnalCode = New String(" "c, 7) & .Rows(intRVLine)("COST_CENTRE")
                ElseIf CNullStr(.Rows(intRVLine)("COST_CENTRE")).Trim.Length = 0 And CNullStr(.Rows(intRVLine)("PROJECT")).Trim.Length > 0 Then
                    strAnalType = "P"
                    strAnalCode = .Rows(intRVLine)("PROJECT") & New String(" "c, 5)
                ElseIf CNullStr(.Rows(intRVLine)("A_CODE")).Trim.Length > 0 Then
                    strAnalType = "A"
                    strAnalCode = .Rows(intRVLine)("A_CODE") & New String(" "c, 12 - .Rows(intRVLine)("A_CODE").ToString.Length)
                Else
                    ' With no analysis at all, a single space and twelve spaces are written.
                    strAnalType = Space(1)
                    strAnalCode = Space(12)
                End If
                Dim strDC As String = ""
                Dim intAmt As Integer = 0
                Dim intAmtFinal As Integer = 0
                Dim intCurrAmt As Integer = 0
                Dim intCurrAmtFinal As Integer = 0
                ' The line is a debit only when its normal and final credit amounts add to zero;
                ' in any other case it is a credit. For example, credit 0 and 0 with debit 150.25
                ' gives "D" and 15025.
                If CNullDec(.Rows(intRVLine)("CREDIT_NORMAL_AMOUNT")) + CNullDec(.Rows(intRVLine)("CREDIT_FINAL_AMOUNT")) = 0 Then
                    strDC = "D"
                    intAmt = CNullDec(.Rows(intRVLine)("DEBIT_NORMAL_AMOUNT")) * 100
                    intAmtFinal = CNullDec(.Rows(intRVLine)("DEBIT_FINAL_AMOUNT")) * 100
                    ' If the home company currency differs from the selected currency, the second
                    ' pair of amounts comes from the HOME_AMOUNT columns; otherwise it repeats the
                    ' debit amounts.
                    If Not FMAHomeCompany(False)(0)("FMA_CO_CURRENCY").ToString.Equals(tjcboCurrency.SelectedValue) Then
                        intCurrAmt = CNullDec(.Rows(intRVLine)("HOME_AMOUNT_NORMAL")) * 100
                        intCurrAmtFinal = CNullDec(.Rows(intRVLine)("HOME_AMOUNT_FINAL")) * 100
                    Else
                        intCurrAmt = CNullDec(.Rows(intRVLine)("DEBIT_NORMAL_AMOUNT")) * 100
                        intCurrAmtFinal = CNullDec(.Rows(intRVLine)("DEBIT_FINAL_AMOUNT")) * 100
                    End If
                Else
                    strDC = "C"
                    intAmt = CNullDec(.Rows(intRVLine)("CREDIT_NORMAL_AMOUNT")) * 100
                    intAmtFinal = CNullDec(.Rows(intRVLine)("CREDIT_FINAL_AMOUNT")) * 100
                    ' Same choice of currency for credit lines.
                    If Not FMAHomeCompany(False)(0)("FMA_CO_CURRENCY").ToString.Equals(tjcboCurrency.SelectedValue) Then
                        intCurrAmt = CNullDec(.Rows(intRVLine)("HOME_AMOUNT_NORMAL")) * 100
                        intCurrAmtFinal = CNullDec(.Rows(intRVLine)("HOME_AMOUNT_FINAL")) * 100
                    Else
                        intCurrAmt = CNullDec(.Rows(intRVLine)("CREDIT_NORMAL_AMOUNT")) * 100
                        intCurrAmtFinal = CNullDec(.Rows(intRVLine)("CREDIT_FINAL_AMOUNT")) * 100
                    End If
                End If
                ' By column order, the second pair (intCurrAmt and intCurrAmtFinal) goes into
                ' REUSE_AMOUNT and REUSE_AMT_FINAL, and the debit or credit amounts go into
                ' CURR_AMT and CURR_AMT_FINAL.
                mdtPostingsLinesRV.Rows.Add( _
                        {"0" & FMACompany & "FMAINV" & iInvoiceId.ToString("0000000000"), _
                         .Rows(intRVLine)("CONTRA_ACCOUNT").ToString.Replace(".", ""), _
                         strAnalType, strAnalCode, _
                         .Rows(intRVLine)("BOOK_TEXT"), _
                         intCurrAmt, _
                         strDC, _
                         (intRVLine - .Rows.Fixed + 1).ToString("0000"), _
                         .Rows(intRVLine)("RV_GROUP_NO"), _
                         .Rows(intRVLine)("RV_GROUP_LINE_NO"), _
                         intCurrAmtFinal, _
                         intAmt, _
                         intAmtFinal _
                        })

            Next
        End With
        '
        mdaPostingsHeaderRV.InsertCommand.Transaction = mdbTrans
        ' The transaction is set again on both insert commands just before writing, so the updates
        ' run inside mdbTrans.
        mdaPostingsLinesRV.InsertCommand.Transaction = mdbTrans
        '
        ' Write the new rows to the database ...
        mdaPostingsHeaderRV.Update(mdtPostingsHeaderRV)
        ' The header is written before its lines.
        mdaPostingsLinesRV.Update(mdtPostingsLinesRV)
    End Sub

    ''' <summary>
    ''' Scales a value to hundredths, so 12.34 becomes 1234, as the amount conversions above also
    ''' do.
    ''' </summary>
    Private Function DBValueCorrection(ByVal Value As Decimal) As Decimal
        DBValueCorrection = Value * 100
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This function returns the currency code to use for an FMA transaction based on the
    ''' currency selected in the combo and the default currency from by the FMA company.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------
    Private Function GetTransCurrencyCode() As String
        ' Codes of three or more characters are returned unchanged, and so is a shorter code that
        ' differs from the home company currency.
        GetTransCurrencyCode = tjcboCurrency.SelectedValue
        If GetTransCurrencyCode.Length < 3 Then
            ' A short code that matches the home company currency is replaced by that company's
            ' FMA_CO_CURRENCY_ALL value.
            If GetTransCurrencyCode.Equals(FMAHomeCompany(False)(0)("FMA_CO_CURRENCY")) Then
                GetTransCurrencyCode = FMAHomeCompany(False)(0)("FMA_CO_CURRENCY_ALL")
            End If
        End If
    End Function

#Region "Form Validation"

    ''' <summary>
    ''' Runs each check in order (header, details, postings, then recurring postings), initialising
    ''' each page before validating it, and returns False at the first failure without running the
    ''' later checks.
    ''' </summary>
    Private Function ValidateInvoice() As Boolean
        Dim blnPostingsModified As Boolean

        'Initialise The Header page
        InitialisePage(InvoicePage.ipHeader)
        'Validate the header
        If ValidateHeader() Then
            'Initialise details page
            InitialisePage(InvoicePage.ipDetails)
            'Validate details
            If ValidateDetails(False) Then
                ' The flag is forced True only while InitialisePage runs for the postings page and
                ' is then put back to its saved value.
                blnPostingsModified = mblnPostingsModified
                mblnPostingsModified = True
                InitialisePage(InvoicePage.ipPostings)
                mblnPostingsModified = blnPostingsModified
                ' Recurring postings are validated only when RecurringVouchersHaveBeenRequested
                ' returns True; otherwise passing postings validation is enough.
                If ValidatePostings() Then
                    'Check whether any R&V's have been set up. If we don't care validation is successful.
                    If RecurringVouchersHaveBeenRequested() = False Then
                        Return True
                    Else
                        If ValidatePostingsRV() Then
                            Return True
                        End If
                    End If
                End If
            End If
        End If
        Return False
    End Function

#End Region

#Region "mdaHeader Event Handlers"

    ''' <summary>
    ''' Fills the header insert parameters from form state just before the adapter writes the row,
    ''' so the values in the DataRow for these fields are overwritten.
    ''' </summary>
    Private Sub mdaHeader_RowUpdating(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatingEventArgs) Handles mdaHeader.RowUpdating
        With e
            .Command.Parameters("Company").Value = FMACompany
            .Command.Parameters("VoucherGroup").Value = mstrVoucherGroup
            .Command.Parameters("VoucherNumber").Value = mstrVoucherNo
            .Command.Parameters("VoucherDate").Value = mdatVoucherDate
            .Command.Parameters("BookDate").Value = mdatBookDate

            ' New invoices are always saved with the open status.
            .Command.Parameters("InvoiceStatus").Value = 1

            ' The payment terms text depends on the controls rule: the literal text, or the
            ' localized "Due Date" label followed by the due date in the company's document date
            ' format. Any other rule leaves the parameter as it is.
            Select Case ControlsDataView(False)(0)("PAYMENT_TERMS_RULE")
                Case PaymentTermsRules.ptrLiteral
                    .Command.Parameters("PaymentTerms").Value = CNullStr(ControlsDataView(False)(0)("PAYMENT_TERMS_LITERAL"))
                Case PaymentTermsRules.ptrDueDate
                    .Command.Parameters("PaymentTerms").Value = GetCharTrans(LGS("litDueDate", "Due Date", TextSuffixes.tsColon, "", "", False, False, LanguageCultureFromFMALanguageCode(tjcboDocLanguage.SelectedValue)), True) & _
                                                                " " & CDate(tjdatDueDate.Value).ToString(GetFMADocsDateFormat(FMACompany).ShortDatePattern)
            End Select
            ' CInt(True) is -1, so negating gives 1 for gross values and 0 otherwise.
            .Command.Parameters("UseGrossAmounts").Value = -CInt(mblnGrossValues)

            .Command.Parameters("UpdatedBy").Value = gApp.CurrentFMAUser.UserID
            ' VATRate is rounded to three decimal places, while the amounts elsewhere are rounded
            ' to two.
            Call RoundNumericParamTo3DP(.Command.Parameters("VATRate"))
        End With
    End Sub

    Private Sub mdaHeader_RowUpdated(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatedEventArgs) Handles mdaHeader.RowUpdated
        ' Reads the InvoiceId parameter value after the header row is written; detail rows and
        ' recurring keys written later use this id.
        iInvoiceId = e.Command.Parameters("InvoiceId").Value
    End Sub

#End Region

#Region "mdaDetails Event Handlers"

    ''' <summary>
    ''' Links each detail row to the header just saved by setting InvoiceId from iInvoiceId, then
    ''' rounds its rate and amounts before writing.
    ''' </summary>
    Private Sub mdaDetails_RowUpdating(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatingEventArgs) Handles mdaDetails.RowUpdating
        'set the invoice id on the new row ...
        e.Command.Parameters("InvoiceId").Value = iInvoiceId
        Call RoundNumericParamTo3DP(e.Command.Parameters("VATRate"))
        ' Gross, net and VAT amounts are rounded to two places, and the VAT rate to three.
        Call RoundNumericParamTo2DP(e.Command.Parameters("AmountGross"))
        Call RoundNumericParamTo2DP(e.Command.Parameters("AmountNet"))
        Call RoundNumericParamTo2DP(e.Command.Parameters("AmountVAT"))
    End Sub

#End Region

#Region "mdaPostingsHeader Event Handlers"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Round numeric parameters to 2dp before saving or Oracle will complain.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub mdaPostingsHeader_RowUpdating(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatingEventArgs) Handles mdaPostingsHeader.RowUpdating
        Call RoundNumericParamTo2DP(e.Command.Parameters("DiscountPerc"))
    End Sub

#End Region

#Region "mdaPostingsLines Event Handlers"
    ''' <summary>
    ''' Rounds the home and actual net and VAT amounts of each posting line to two places before the
    ''' row is written.
    ''' </summary>
    Private Sub mdaPostingsLines_RowUpdating(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatingEventArgs) Handles mdaPostingsLines.RowUpdating
        Call RoundNumericParamTo2DP(e.Command.Parameters("NetAmountHome"))
        Call RoundNumericParamTo2DP(e.Command.Parameters("VATHome"))
        Call RoundNumericParamTo2DP(e.Command.Parameters("NetAmountAct"))
        Call RoundNumericParamTo2DP(e.Command.Parameters("VATActual"))
    End Sub
#End Region

#Region "mdaPostingsTotals Event Handlers"
    ''' <summary>
    ''' Rounds the discount, gross and VAT totals to two places before the totals row is written.
    ''' </summary>
    Private Sub mdaPostingsTotals_RowUpdating(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatingEventArgs) Handles mdaPostingsTotals.RowUpdating
        Call RoundNumericParamTo2DP(e.Command.Parameters("DiscountActual"))
        Call RoundNumericParamTo2DP(e.Command.Parameters("GrossHome"))
        Call RoundNumericParamTo2DP(e.Command.Parameters("GrossActual"))
        Call RoundNumericParamTo2DP(e.Command.Parameters("VATActual"))
    End Sub
#End Region

    ''' <summary>
    ''' Runs the split cancel handler, with Nothing as its event arguments, only while the split
    ''' panel is shown; if the panel is hidden, nothing happens.
    ''' </summary>
    Private Sub CancelSplit()
        If pnlSplitValues.Visible = True Then
            btnSplitCancel_Click(btnSplitCancel, Nothing)
        End If
    End Sub

End Class
