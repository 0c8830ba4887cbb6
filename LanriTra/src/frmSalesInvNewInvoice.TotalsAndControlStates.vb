Imports LanriTra.modDatabase


Partial Public Class frmSalesInvNewInvoice
    Inherits System.Windows.Forms.Form

    ' JUST the postings, recur voucher and VAT
    '(The documents part is in another form)
    ' The sections processed are :
    ' Postings
    ' Recurring Vouchers
    ' VAT Summary

    Private Sub tjnumCurrencyRate_TextChanged(sender As Object, e As EventArgs) Handles tjnumCurrencyRate.TextChanged
        ' Recomputes the conversion factor and home total whenever the rate text changes, then
        ' refreshes the status bar labels.
        Dim ue As ucTJNumeric

        ue = DirectCast(sender, ucTJNumeric)
        ' An empty, zero or negative rate takes the else branch, giving factor 1 and no home
        ' total.
        If Not ue.ValueIsDbNull AndAlso ue.Value > 0 Then
            ' The currency's FMA_CURRENCY_CONV_FACTOR decides the direction: "D" divides by the
            ' rate, while any other value or no matching row multiplies. Example: rate 2 under "D"
            ' gives factor 0.5, so gross 100.00 becomes 50.00.
            Using dvData As DataView = FMACurrencies(False).ToTable.DefaultView
                dvData.RowFilter = "FMA_CURRENCY = '" & tjcboCurrency.SelectedValue & "'"
                If dvData.Count > 0 AndAlso (dvData(0)("FMA_CURRENCY_CONV_FACTOR").ToString.ToUpper.Equals("D")) Then
                    mdecCurrencyConversion = 1 / ue.Value
                Else
                    mdecCurrencyConversion = ue.Value
                End If
            End Using

            ' A missing or zero gross leaves no home total, so the caption is hidden rather than
            ' showing 0.00.
            If mdecInvoiceGross.HasValue AndAlso (mdecInvoiceGross.Value <> 0) Then
                ' Rounded to two places away from zero, so 10.005 becomes 10.01.
                mdecTotalHome = Decimal.Round(mdecInvoiceGross * mdecCurrencyConversion, 2, MidpointRounding.AwayFromZero)
            Else
                mdecTotalHome = Nothing
            End If
        Else
            mdecCurrencyConversion = 1
            mdecTotalHome = Nothing
        End If
        UpdateStatusBarTotals()
    End Sub

    ''' <summary>
    ''' Fills the due date, discount date, discount percentage and amount from the customer's
    ''' payment terms, using mdatVoucherDate as the base. It needs mdvCustomerDetails row 0, and the
    ''' current gross total for the amount.
    ''' </summary>
    Private Sub SetPaymentTermsData()

        ' Passes False here and True for the discount date below; the same terms code and voucher
        ' date feed both calls.
        tjdatDueDate.Value = modFMASalesInvoiceImport.GetDueDate(mdvCustomerDetails(0)("Payment_Terms").ToString, mdatVoucherDate, FMACompany, False)

        Using dvTerms As DataView = FMAPaymentTerms(False).ToTable.DefaultView
            With dvTerms
                ' Looks up the customer's terms row. No match, or a null FMA_D1_DISCOUNT, clears
                ' all three discount fields.
                .RowFilter = "FMA_PAY_TERMS_CODE = '" & mdvCustomerDetails(0)("Payment_Terms").ToString & "'"
                If .Count > 0 Then
                    If Not IsDBNull(.Item(0).Item("FMA_D1_DISCOUNT")) Then
                        'SQL 2012 18-10-2012 - Item - Item is not needed
                        tjdatDiscDate.Value = modFMASalesInvoiceImport.GetDueDate(CStr(.Item(0)("FMA_PAY_TERMS_CODE")), mdatVoucherDate, FMACompany, True)
                        tjnumDiscPerc.Value = .Item(0).Item("FMA_D1_DISCOUNT")
                        ' The amount follows from the percentage just set and the current
                        ' mdecInvoiceGross.
                        UpdateDiscountAmount()
                    Else
                        tjdatDiscDate.Value = DBNull.Value
                        tjdatDiscDate.ReadOnly = True
                        tjnumDiscPerc.Value = DBNull.Value
                        tjnumDiscount.Value = DBNull.Value
                    End If
                Else
                    tjdatDiscDate.Value = DBNull.Value
                    tjdatDiscDate.ReadOnly = True
                    tjnumDiscPerc.Value = DBNull.Value
                    tjnumDiscount.Value = DBNull.Value
                End If
                ' The final read-only state depends on the discount date alone: with no discount
                ' date, the date, percentage and amount are all locked, and otherwise all three
                ' are editable.
                tjdatDiscDate.ReadOnly = IsDBNull(tjdatDiscDate.Value)
                tjnumDiscPerc.ReadOnly = IsDBNull(tjdatDiscDate.Value)
                tjnumDiscount.ReadOnly = IsDBNull(tjdatDiscDate.Value)
            End With
        End Using

    End Sub

    ''' <summary>
    ''' Maps a customer currency code to a currency: "00" gives the home company currency, "99" or
    ''' an unmatched code gives an empty string, and any other code is looked up by
    ''' FMA_CURRENCY_CODE.
    ''' </summary>
    Private Function CustomerCurrency(ByVal CustomerCurrencyCode As String) As String

        If CustomerCurrencyCode = "00" Then
            Return FMAHomeCompany(False)(0)("FMA_CO_CURRENCY").ToString
        Else
            If CustomerCurrencyCode = "99" Then
                'SQL 2012 03-09-2012 - Bug Fix - FMASQLIMP-1078 - Currency = 99 returns null, not the home currency.  If we return any value a currency code is written into the invoice.
                Return ""
            End If
            Using dvCurrencies As DataView = FMACurrencies(False).ToTable.DefaultView
                With dvCurrencies
                    .RowFilter = "FMA_CURRENCY_CODE = '" & CustomerCurrencyCode & "'"
                    ' Unmatched codes return an empty string, the same as "99".
                    If .Count = 0 Then Return ""
                    Return .Item(0).Item("FMA_CURRENCY")
                End With
            End Using
        End If

    End Function

    ''' <summary>
    ''' Reorders a 17-character value: the last two characters, trimmed, go first, then a space,
    ''' then the first 15 characters, trimmed. Example: "123456789012   XY" gives "XY 123456789012".
    ''' Every other length, or blank last two characters, gives an empty string.
    ''' </summary>
    Public Function FormatVatRegNo(ByVal FMAVATRegNo As String) As String

        ' SQL 2012 09 July 2012
        ' NOTE :- FMA's import -> export process truncates the CODE for a VAT registration
        ' The Company code is 2 long, and the CODE is truncated to 10 character, so only 8 characters of VATREG
        '               make it through to the discovery program page

        ' This means the VAT registration number is truncated to 8 characters followed by the last two characters
        '               which designate the COMPANY the VATREG refers to

        ' We need to reverse this process, and put the 8 characters back to the end of the VATREG code minus the company
        '               code at the end of the string
        If FMAVATRegNo Is Nothing OrElse FMAVATRegNo.Trim.Length = 0 Then
            Return ""
        Else
            ' Only an untrimmed length of exactly 17 is reformatted.
            If FMAVATRegNo.Length = 17 Then
                ' ie the VATREG was abbreviated (ie longer than 10 characters when it entered the FMA software before it
                '               became truncated - see comment below
                Dim strCompanyCode, strVATCode As String

                ' SQL 2012 09 July 2012
                ' NOTE :- FMA's import -> export process truncates the CODE for a VAT registration
                ' The Company code is 2 long, and the CODE is truncated to 10 character, so only 8 characters of VATREG
                '               make it through to the discovery program page

                ' This means the VAT registration number is truncated to 8 characters followed by the last two characters
                '               which designate the COMPANY the VATREG refers to


                strCompanyCode = FMAVATRegNo.Substring(15, 2).Trim
                strVATCode = FMAVATRegNo.Substring(0, 15).Trim
                ' Blank final two characters mean there is no company part, so nothing is
                ' returned.
                If strCompanyCode.Length = 0 Then
                    Return ""
                Else
                    Return strCompanyCode & " " & strVATCode
                End If
            Else
                Return ""
            End If

        End If

    End Function






    ' To be called when a posting is added, amended or deleted
    ' or a posting is added, amended or deleted from the main screen
    ' Resets all postings linked objects
    ' SQL2008
    Private Sub EnableControlsRelevantToPostings()

        ' Any pending change to postings, recurring voucher postings or their accounts stops line
        ' editing and adding until the change is resolved.
        fgData.AllowEditing = Not (mblnPostingsModified Or mblnPostingsRVModified Or mblnPostingsRVAccountsModified)
        fgData.AllowAddNew = Not (mblnPostingsModified Or mblnPostingsRVModified Or mblnPostingsRVAccountsModified) ' Disable adding lines when postings list is not in synch with data grid

        ' Credit notes with a non-zero template id also keep customer and VAT fields fixed. VAT
        ' style also locks with a single choice, and VAT code also locks with no style selected or
        ' a single code.
        tjtxtCustomer.ReadOnly = (mblnPostingsModified Or mblnPostingsRVModified Or mblnPostingsRVAccountsModified) Or (mblnVoucherGroupIsCReditNote And (mlngTemplateId <> 0))
        tjcboVATStyle.ReadOnly = ((mblnPostingsModified Or mblnPostingsRVModified Or mblnPostingsRVAccountsModified) Or (mblnVoucherGroupIsCReditNote And (mlngTemplateId <> 0)) Or (tjcboVATStyle.ListCount = 1))
        tjcboVATCode.ReadOnly = ((mblnPostingsModified Or mblnPostingsRVModified Or mblnPostingsRVAccountsModified) Or (mblnVoucherGroupIsCReditNote And (mlngTemplateId <> 0)) Or (tjcboVATStyle.SelectedValue Is Nothing) Or (tjcboVATCode.ListCount = 1))
        lbllnkClearGrid.Visible = Not (mblnPostingsModified Or mblnPostingsRVModified Or mblnPostingsRVAccountsModified)
        btnFind.Enabled = Not (mblnPostingsModified Or mblnPostingsRVModified Or mblnPostingsRVAccountsModified)
        tjcboVoucherGroup.ReadOnly = (tjcboVoucherGroup.ListCount <= 1) Or (mblnPostingsModified Or mblnPostingsRVModified Or mblnPostingsRVAccountsModified)
        tjtxtVoucherNumber.ReadOnly = (mblnPostingsModified Or mblnPostingsRVModified Or mblnPostingsRVAccountsModified)

        ' Only recurring voucher changes lock the postings grid and its split, merge, reset and
        ' refresh buttons; ordinary posting changes leave them usable.
        fgPosting.Enabled = Not (mblnPostingsRVModified Or mblnPostingsRVAccountsModified)
        ' When the postings grid is not editable, the cursor moves to row 0 and every data row's
        ' SELECTED flag is cleared, so no row stays marked.
        If Not fgPosting.AllowEditing Then
            ' deselect all...
            fgPosting.Row = 0
            With fgPosting
                For lngCount As Integer = .Rows.Fixed To .Rows.Count - 1
                    .Rows(lngCount).Item("SELECTED") = False
                Next
            End With
        End If
        'SQL 2012 12/03/2012
        btnPostingSplit.Enabled = Not (mblnPostingsRVModified Or mblnPostingsRVAccountsModified)
        btnPostingMerge.Enabled = Not (mblnPostingsRVModified Or mblnPostingsRVAccountsModified)
        btnPostingReset.Enabled = Not (mblnPostingsRVModified Or mblnPostingsRVAccountsModified)
        btnPostingRefresh.Enabled = Not (mblnPostingsRVModified Or mblnPostingsRVAccountsModified)

        'SQL 2008
        '--------------
        ' Need to turn on or off the "Next" button
        ' Done by a routine, rather than expecting everyone to remember to do it...
        ' And can put conditions in it
        SetNextButtonText()

    End Sub

    ''' <summary>
    ''' Once mblnPostingsRVInitialised is set, enables the recurring voucher grid and buttons only
    ''' for a positive occurrence count. It enables Next only when that count matches the last
    ''' applied one, and refreshes the Calculate caption and pending-count label.
    ''' </summary>
    Private Sub EnablePostingsRVControls()

        If mblnPostingsRVInitialised Then
            Dim blnEnable As Boolean = (CNullLng(tjnumOccurrences.Value) > 0)
            EnableControl(fgPostingRV, blnEnable)
            EnableControl(btnPostingRVMerge, blnEnable)
            EnableControl(btnPostingRVRefresh, blnEnable)
            EnableControl(btnPostingRVReset, blnEnable)
            EnableControl(btnPostingRVSplit, blnEnable)
            ' The day-of-period number accepts input only while its option button is checked.
            EnableControl(tjnumRVDaynnOfPeriod, optRVDaynnOfPeriod.Checked)
            EnableControl(tjnumOccurrences, True)

            ' The bracketed label shows the last applied count only while the field differs from
            ' it. Example: field 6 after applying 4 shows "(4)".
            If CNullLng(tjnumOccurrences.Value) = mlLastAppliedOccurrences Or mlLastAppliedOccurrences = 0 Then
                lblCurrentOccurrences.Text = ""
            Else
                lblCurrentOccurrences.Text = "(" & mlLastAppliedOccurrences & ")"
            End If
            ' Calculate is first enabled, then narrowed: it needs non-blank numeric occurrences
            ' text that differs from the last applied count, so the same count cannot be applied
            ' twice.
            btnCalculate.Enabled = True
            btnNext.Enabled = (mlLastAppliedOccurrences = CNullLng(tjnumOccurrences.Value)) And Not tjnumOccurrences.ValueIsDbNull
            'SQL 2008
            ' Disable calculate button if it is not possible to use the value
            btnCalculate.Enabled = (tjnumOccurrences.Text.Trim.Length > 0) AndAlso IsNumericTJ(tjnumOccurrences.Text) AndAlso (mlLastAppliedOccurrences <> CNullLng(tjnumOccurrences.Text))

            ' The caption becomes Recalculate once any count has been applied.
            If mlLastAppliedOccurrences = 0 Then
                btnCalculate.Text = LGS("litInvCalculate", "Calculate", TextSuffixes.tsNone, "", "", False, False, Nothing)
            Else
                btnCalculate.Text = LGS("litInvRecalculate", "Recalculate", TextSuffixes.tsNone, "", "", False, False, Nothing)
            End If
        End If

    End Sub

    'SQL 2008
    ' Am setting the text on the Next button to "Finish" when the recurring vouchers
    '           tab is selected AND at least one line has actually been requested for
    '           a recurring voucher

    ' SQL 2012 16 April 2012 - next button should be disabled if recurring voucher tab does not
    '               have the correct number of occurrences
    ' Not only that, but next button should be disabled if postings modified and not applied (account code change
    '               or amount change)
    '       ...but, of course, not if this procedure is being called by the disabling portions of the code
    '               - it would then never enable...

    Private Sub SetNextButtonText()

        ' The last tab depends on whether recurring vouchers are requested: index 5 when they are,
        ' index 4 otherwise. On that tab the button reads Finish.
        Dim blnRVRequested As Boolean = RecurringVouchersHaveBeenRequested()

        ' And binds tighter than Or, so this reads as the two bracketed tab cases joined by Or.
        If blnRVRequested And c1tabInvoice.SelectedIndex = InvoicePage.ipDeferredRevenue Or (Not blnRVRequested And c1tabInvoice.SelectedIndex = InvoicePage.ipPostings) Then
            ' On Finish, the button also needs the applied count to match a non-null occurrences
            ' field, except on tab index 4; mblnForceNextButtonDisabled blocks it in every case.
            btnNext.Text = mstrFinishButtonText
            ' SQL 2012
            btnNext.Enabled = (((mlLastAppliedOccurrences = CNullLng(tjnumOccurrences.Value)) And Not tjnumOccurrences.ValueIsDbNull) Or c1tabInvoice.SelectedIndex = InvoicePage.ipPostings) And Not mblnForceNextButtonDisabled
        Else
            ' Every other tab shows the Next caption, enabled unless it is forced off.
            btnNext.Text = mstrNextButtonText
            btnNext.Enabled = Not mblnForceNextButtonDisabled
        End If

        ' SQL 2012 16 April 2012 - disabled docs tab if postings not OK
        ' SQL 2012 06 April 2012 - disabled postings tab if documents not ok
        ' SQL 2012 06 April 2012 - should disable both these tabs if voucher value totals do not agree
        c1tpDocument.Enabled = ValidateDetails(True)    ' widen it out from reserved for next button
        ' SQL 2012 06 Feb 2012 - disable posting tab if document details are not OK
        c1tpPosting.Enabled = c1tpDocument.Enabled

        'SQL 2008
        ' If recurring vouchers have been requested then make the tab visible and enabled here
        If blnRVRequested Then
            ' Requested recurring vouchers show and enable the tab. A group that allows them, with
            ' none requested, only disables the tab and leaves its visibility as it was; otherwise
            ' the tab is hidden.
            c1tpRecurringVouchers.TabVisible = True
            c1tpRecurringVouchers.Enabled = True
        ElseIf RecurringVoucherAllowedForVG(mstrVoucherGroup) Then
            c1tpRecurringVouchers.Enabled = False
        Else
            c1tpRecurringVouchers.TabVisible = False
        End If

    End Sub

    ''' <summary>
    ''' True when the USE_RECURRING_VOUCHER column is visible and at least one posting row has it
    ''' set. Two rows or fewer count as no request. SetNextButtonText uses the result to pick the
    ''' last tab.
    ''' </summary>
    Private Function RecurringVouchersHaveBeenRequested() As Boolean

        Dim lngCount As Integer

        With fgPosting
            ' If the selection is only the TOTAL line
            '               and the RV column is visible (ie. format allows recurring vouchers)
            ' If the RV column is not visible, then no lines are setup for template
            '               (and therefore no RVs) - so allow nothing into recur vouchers tab
            ' Then consider a RV has been requested
            If (.Rows.Count <= 2) OrElse Not .Cols("USE_RECURRING_VOUCHER").Visible Then
                Return False
            Else
                For lngCount = .Rows.Fixed To .Rows.Count - 1
                    ' Fixed rows are skipped, and the first ticked row ends the scan.
                    If .Rows(lngCount).Item("USE_RECURRING_VOUCHER") Then Return True
                Next
                Return False
            End If
        End With

    End Function

    ''' <summary>
    ''' Walks the invoice grid, renumbers lines, applies VAT codes, and derives each line's VAT and
    ''' its missing net or gross. It then stores the invoice totals, home total and discount.
    ''' Returns False only when that last step throws, after showing a range message.
    ''' </summary>
    Private Function RecalculateSubtotals() As Boolean

        ' SQL2008 16 Feb 2010
        ' -----------------------
        ' Removed confusing commented out lines
        ' Implemented storing INVOICE_LINE_ID as a number to fix a display issue with the Precedent inspec text
        '           where the inspec line showing on the invoice screen was not identical to the inspec value
        '           being stored in the FMA database.  Storing it as the line number in the grid will fix this.
        ' -----------------------

        ' SQL 2012 03 April 2012 - Vate in either gross-based or net-based
        ' SQL 2012 28 Feb 2012   - support Greece 24% rate
        Dim decTtlNet, decTtlVAT, decTtlGross As Decimal
        Dim lngLine As Integer
        Dim decLineNet, decLineVAT, decLineGross As Decimal
        Dim blnHighVATPrecisionFound As Boolean

        blnHighVATPrecisionFound = False

        ' sql2008   null out variable that holds totals
        ' sql2008		512		Nullable type comparison problem on sales invoice
        ' sql2008		321		VAT on gross only
        CalcVAT.Clear()
        With fgData
            ' Grid's fixed rows as a line per posting
            ' If the grid is bound to a dataset (using a .datasource).rowcount includes both fixed rows and actual data rows
            ' If the grid is not bound to a dataset, neither fixed rows nor actual data rows are included in the rowcount and .rows.count returns 0
            Dim lngLineCount As Integer
            ' Node rows are skipped and not counted, so INVOICE_LINE_ID is the position among
            ' non-node rows. Example: data, node, data rows get 1 and 2.
            lngLineCount = 0
            For lngLine = 1 To (.Rows.Count - 1)
                If Not .Rows(lngLine).IsNode Then


                    lngLineCount += 1
                    .GetCellRange(lngLine, .Cols("INVOICE_LINE_ID").Index).Data = CDec(lngLineCount)

                    ' A line counts only when its entered side is filled: net for net-based
                    ' invoices, gross for gross-based ones. Otherwise its amounts, rate and code
                    ' are all blanked.
                    If (Not IsDBNull(.Rows(lngLine).Item("AMOUNT_NET")) And Not mblnGrossValues) Or (Not IsDBNull(.Rows(lngLine).Item("AMOUNT_GROSS")) And mblnGrossValues) Then
                        ' Might or might not have a VAT %age
                        If CDbl(CNullDec(tjcboVATCode.GetFMAValue("TAX_RATE"))) <> 99.999 Then
                            ' Unless the header VAT code's TAX_RATE is 99.999, every counted line
                            ' takes the header code and rate, overwriting whatever the line held.
                            .GetCellRange(lngLine, .Cols("VAT_CODE").Index).Data = tjcboVATCode.SelectedValue
                            .Rows(lngLine).Item(.Cols("VAT_RATE").Index) = CDec(tjcboVATCode.GetFMAValue("TAX_RATE"))
                        Else
                            ' With a TAX_RATE of 99.999 the line keeps its own code. A non-"00"
                            ' code missing from the VAT list for the current style is cleared
                            ' along with its rate.
                            If Not .Rows(lngLine).Item("VAT_CODE") Is Nothing AndAlso Not .Rows(lngLine).Item("VAT_CODE").ToString().Equals("00") Then
                                Dim dvVAT As DataView = GetVATdv(tjcboVATStyle.SelectedValue = 3)
                                dvVAT.RowFilter = "CODE = '" & .Rows(lngLine).Item("VAT_CODE").ToString() & "'"
                                If dvVAT.Count = 0 Then
                                    .Rows(lngLine).Item(.Cols("VAT_CODE").Index) = ""
                                    .Rows(lngLine).Item(.Cols("VAT_RATE").Index) = DBNull.Value
                                End If
                            End If
                        End If


                        ' A rate with more than two decimals, such as 17.125, switches the
                        ' VAT_RATE column to three-decimal display after the loop.
                        Dim decTmpVATRate As Decimal = CNullDec(.Rows(lngLine).Item("VAT_RATE"))
                        If decTmpVATRate <> Math.Round(decTmpVATRate, 2, MidpointRounding.AwayFromZero) Then
                            blnHighVATPrecisionFound = True
                        End If

                        ' Net-based example: net 100.00 with line VAT 20.00 from LineVAT stores
                        ' gross 120.00. The gross-based branch subtracts the VAT from the entered
                        ' gross to get net.
                        If Not mblnGrossValues Then
                            ' Net based Invoice line - calculate line VAT and gross based on this
                            decLineNet = CDec(.Rows(lngLine).Item("AMOUNT_NET"))
                            ' Passes False here and True in the gross branch, marking which side
                            ' the amount passed comes from.
                            decLineVAT = CalcVAT.LineVAT(decLineNet, decTmpVATRate, False)
                            decLineGross = decLineNet + decLineVAT
                            .Rows(lngLine).Item("AMOUNT_GROSS") = decLineGross
                        Else
                            'SQL2008 21 Feb 2008
                            ' Gross based Invoice line - calculate line VAT and net based on this
                            decLineGross = CDec(.Rows(lngLine).Item("AMOUNT_GROSS"))
                            decLineVAT = CalcVAT.LineVAT(decLineGross, decTmpVATRate, True)
                            decLineNet = decLineGross - decLineVAT
                            .Rows(lngLine).Item("AMOUNT_NET") = decLineNet
                        End If

                        ' INvoice line VAT is the same for either net or gross-based
                        .Rows(lngLine).Item("AMOUNT_VAT") = decLineVAT
                        ' Only counted lines add to the totals, so blank, comment and node rows
                        ' contribute nothing.
                        decTtlNet = decTtlNet + decLineNet
                        decTtlVAT = decTtlVAT + decLineVAT
                        decTtlGross = decTtlGross + decLineGross
                    Else
                        ' No line postings...(total, comment, Subtotal lines)
                        ' Total fields blank
                        .Rows(lngLine).Item(.Cols("AMOUNT_VAT").Index) = DBNull.Value
                        .Rows(lngLine).Item(.Cols("AMOUNT_NET").Index) = DBNull.Value
                        .Rows(lngLine).Item(.Cols("AMOUNT_GROSS").Index) = DBNull.Value
                        .Rows(lngLine).Item(.Cols("VAT_RATE").Index) = DBNull.Value
                        .Rows(lngLine).Item(.Cols("VAT_CODE").Index) = DBNull.Value
                    End If
                End If
            Next
        End With

        ' Any exception while storing totals, discount or home amount, such as a decimal overflow,
        ' shows a range message and returns False.
        Try
            mdecInvoiceNet = decTtlNet
            mdecInvoiceVAT = decTtlVAT
            mdecInvoiceGross = decTtlGross
            UpdateDiscountAmount()
            ' home currency
            If FMAHomeCompany(False)(0)("FMA_CO_CURRENCY").ToString.Equals(tjcboCurrency.SelectedValue) Then
                ' An invoice in the home company currency has no home total, which also hides the
                ' home caption.
                mdecTotalHome = Nothing
            Else
                ' Otherwise the home total is gross times the conversion factor, rounded to two
                ' places. Example: 120.00 at factor 0.5 gives 60.00.
                mdecTotalHome = Decimal.Round(mdecInvoiceGross * mdecCurrencyConversion, 2, MidpointRounding.AwayFromZero)
            End If

            ' Discount is gross times the percentage over 100, rounded to two places away from
            ' zero. Example: 120.00 at 2.5 gives 3.00. A locked empty percentage (terms without
            ' discount) leaves the amount empty; an editable one gives 0.00, which the save reads.
            If Not tjnumDiscPerc.ValueIsDbNull OrElse Not tjnumDiscPerc.ReadOnly Then tjnumDiscount.Value = Decimal.Round((mdecInvoiceGross * CNullDec(tjnumDiscPerc.Value)) / 100, 2, MidpointRounding.AwayFromZero)
            UpdateStatusBarTotals()

            ' The format is chosen after the loop, so a single high-precision line widens the
            ' whole column.
            If blnHighVATPrecisionFound Then
                fgData.Cols("VAT_RATE").Format = "#,##0.000"
            Else
                fgData.Cols("VAT_RATE").Format = "#,##0.00"
            End If

        Catch ex As Exception
            MsgBoxTJ(LGS("MsgFieldRangeValues", "%1 beyond acceptable range.", TextSuffixes.tsNone, LGS("litTotal", "Total", TextSuffixes.tsNone, "", "", False, False, Nothing), "", False, False, Nothing), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", 0, "", Nothing, CType(-1, MessageBoxDefaultButton))
            Return False
        End Try

        Return True

    End Function


    ''' <summary>
    ''' Shows each total with thousands separators and two decimals, or blank when it has no value.
    ''' The home caption is visible only while a home total exists.
    ''' </summary>
    Private Sub UpdateStatusBarTotals()

        If mdecInvoiceNet.HasValue Then
            lblHdrInvoiceNet.Text = mdecInvoiceNet.Value.ToString("#,##0.00")
        Else
            lblHdrInvoiceNet.Text = ""
        End If
        If mdecInvoiceVAT.HasValue Then
            lblHdrVAT.Text = mdecInvoiceVAT.Value.ToString("#,##0.00")
        Else
            lblHdrVAT.Text = ""
        End If
        If mdecInvoiceGross.HasValue Then
            lblHdrGross.Text = mdecInvoiceGross.Value.ToString("#,##0.00")
        Else
            lblHdrGross.Text = ""
        End If
        If mdecTotalHome.HasValue Then
            lblHdrHome.Text = mdecTotalHome.Value.ToString("#,##0.00")
            lblHdrTtlHome.Visible = True
        Else
            lblHdrHome.Text = ""
            lblHdrTtlHome.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Sets the discount amount from the gross total and percentage; a missing gross or empty
    ''' percentage empties the field. Example: gross 250.00 at 3 gives 7.50. SetPaymentTermsData and
    ''' RecalculateSubtotals both call it.
    ''' </summary>
    Private Sub UpdateDiscountAmount()

        If (Not mdecInvoiceGross.HasValue) OrElse IsDBNull(mdecInvoiceGross) OrElse tjnumDiscPerc.ValueIsDbNull Then
            tjnumDiscount.Value = DBNull.Value
        Else
            tjnumDiscount.Value = Decimal.Round((mdecInvoiceGross * CNullDec(tjnumDiscPerc.Value)) / 100, 2, MidpointRounding.AwayFromZero)
        End If

    End Sub

End Class
