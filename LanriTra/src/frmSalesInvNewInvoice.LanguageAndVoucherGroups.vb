Imports System.ComponentModel
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports TJUI1
Imports TJUI1.tjForms
Imports TJUI1.ucTJContlsFormHeader

Partial Public Class frmSalesInvNewInvoice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets every caption on the form through LGS, passing a text key with literal text beside it.
    ''' The credit note branch and the invoice branch differ only in the form title, the tab titles
    ''' and the voucher date label; everything after End If is shared by both kinds of voucher.
    ''' </summary>
    Private Sub FormLanguageSetup()
        If mblnVoucherGroupIsCReditNote = True Then
            SetFormCaptionsTJ5(Me, uctjFormHeader, LGS("litFMASalesInvoicing_Name", "FMA Sales Invoicing"), LGS("litCreditNoteNew", _
                                                                        "Create a New Credit Note"), FMACompany)
            c1tpNewInvoice.Text = LGS("litCreditNoteNew", "Create a New Credit Note")
            c1tpHeader.Text = LGS("litCreditNoteHeader", "Credit Note Header")
            c1tpDetails.Text = LGS("litCreditNoteDetails", "Credit Note Details")
            c1tpPosting.Text = LGS("litCreditNotePostings", "Credit Note Posting")
            lblHdrTtlVoucherDate.Text = LGS("litCreditNoteDate", "Credit Note Date", TextSuffixes.tsColon)
        Else
            SetFormCaptionsTJ5(Me, uctjFormHeader, LGS("litFMASalesInvoicing_Name", "FMA Sales Invoicing"), LGS("litInvInvoiceNew", _
                                                                        "Create a New Invoice"), FMACompany)
            c1tpNewInvoice.Text = LGS("litInvInvoiceNew", _
                                                "Create a New Invoice")
            c1tpHeader.Text = LGS("litInvInvoiceHeader", "Invoice Header")
            c1tpDetails.Text = LGS("litInvInvoiceDetails", "Invoice Details")
            c1tpPosting.Text = LGS("litInvInvoicePosting", "Invoice Posting")
            lblHdrTtlVoucherDate.Text = LGS("litInvInvoiceDate", "Invoice Date", TextSuffixes.tsColon)
        End If
        c1tpRecurringVouchers.Text = LGS("litInvRecurringVouchers", "Recurring Vouchers")
        ' The Recurring Vouchers tab is hidden or shown from mstrVoucherGroup, so that field must
        ' already hold the voucher group before this method runs.
        c1tpRecurringVouchers.TabVisible = RecurringVoucherAllowedForVG(mstrVoucherGroup)

        c1tpDocument.Text = LGS("litInvViewDocument", "View Document")
        lblHdrTtlVoucherGroup.Text = LGS("litVoucherGroup", "Voucher Group", TextSuffixes.tsColon)
        lblHdrTtlInvoiceNet.Text = LGS("litInvTotalNet", "Net Total", TextSuffixes.tsColon)
        lblHdrTtlInvoiceVAT.Text = LGS("litVAT", "VAT", TextSuffixes.tsColon)
        lblHdrTtlGross.Text = LGS("litTotal", "Total", TextSuffixes.tsColon)
        ' Reads the first row of FMAHomeCompany(), so that call must return at least one row. Its
        ' currency code is put before the label, so a home currency of GBP gives "GBP Total:" (or
        ' whatever colon suffix TextSuffixes.tsColon supplies).
        lblHdrTtlHome.Text = FMAHomeCompany()(0)("FMA_CO_CURRENCY").ToString() & " " & LGS("litTotal", "Total", TextSuffixes.tsColon)
        lblHdrTtlBookDate.Text = LGS("litBookDate", "Book Date", TextSuffixes.tsColon)

        ' Both the Finish and Next texts are kept in fields, but only the Next text is put on
        ' btnNext here.
        mstrFinishButtonText = LGS("cmdFinishAlt", "&Finish")
        mstrNextButtonText = LGS("cmdNextAlt", "&Next >")
        btnNext.Text = mstrNextButtonText
        btnBack.Text = LGS("cmdBackAlt", "< &Back")
        btnPostingSplit.Text = LGS("litInvBtnSplit", "&Split")
        btnPostingMerge.Text = LGS("litInvBtnMerge", "&Merge")
        btnPostingReset.Text = LGS("litInvBtnReset", "&Reset")
        btnPostingRefresh.Text = LGS("litInvBtnRefresh", "R&efresh")
        btnFind.Text = LGS("litInvBtnFind", "Find")
        lblHdrCustomer.Text = LGS("litCustomer", "Customer", TextSuffixes.tsColon)
        lblVoucher.Text = LGS("litVoucher", "Voucher", TextSuffixes.tsColon)
        lblHdrInvoiceAddress.Text = LGS("litInvInvoiceAddress", "Invoice Address", TextSuffixes.tsColon)
        lblAdditioanlHeading.Text = LGS("litInvAdditionalHeading", "Additional Heading", TextSuffixes.tsColon)
        lblHdrFAO.Text = LGS("litInvForTheAttentionOf", "For the Attention of", TextSuffixes.tsColon)
        lblCustomerReference.Text = LGS("litInvCustomerReference", "Customer Reference", TextSuffixes.tsColon)
        lblHdrVATRegNo.Text = LGS("litInvVATNo", "VAT Number", TextSuffixes.tsColon)
        lblVATStyle.Text = LGS("litInvVATStyle", "VAT Style", TextSuffixes.tsColon)
        lblVATCode.Text = LGS("litInvVATCode", "VAT Code", TextSuffixes.tsColon)
        lblVATRate.Text = LGS("litInvVATRate", "VAT %", TextSuffixes.tsColon)
        lblCurrency.Text = LGS("litCurrency", "Currency", TextSuffixes.tsColon)
        lblCurrencyRate.Text = LGS("litCurrencyRate", "Currency Rate", TextSuffixes.tsColon)
        lblOurContact.Text = LGS("litInvOurContact", "Our Contact", TextSuffixes.tsColon)
        lblOurContactTel.Text = LGS("litInvOurContactTel", "Our Contact Tel.", TextSuffixes.tsColon)
        lblOurReference.Text = LGS("litInvOurReference", "Our Reference", TextSuffixes.tsColon)
        lblDespatchDate.Text = LGS("litInvDespatchDate", "Despatch Date", TextSuffixes.tsColon)
        lblDocLanguage.Text = LGS("litInvInvoiceLanguage", "Invoice Language", TextSuffixes.tsColon)

        btnSplitOK.Text = LGS("cmdOK", "OK")
        btnSplitCancel.Text = LGS("cmdCancel", "Cancel")
        lbllnkClearGrid.Text = LGS("cmdClearGrid", "Delete all detail lines")
        lblPosAccount.Text = LGS("litAccount", "Account", TextSuffixes.tsColon)
        lblPosBookText.Text = LGS("litBookText", "Book Text", TextSuffixes.tsColon)
        lblPosDisc.Text = LGS("litInvDiscPerc", "Disc %", TextSuffixes.tsColon)
        lblPosDiscAmount.Text = LGS("litInvDiscount", "Discount", TextSuffixes.tsColon)
        lblPosDiscDate.Text = LGS("litInvDiscountDate", "Discount Date", TextSuffixes.tsColon)
        lblPosDueDate.Text = LGS("litDueDate", "Due Date", TextSuffixes.tsColon)
        btnCalculate.Text = LGS("litInvCalculate", "Calculate")

        optRVLastDayOfPeriod.Text = LGS("litInvLastDayOfPeriod", "Last Day of Period")
        optRVDaynnOfPeriod.Text = LGS("litInvDaynnOfPeriod", "Day nn of Period")
        lblRRRVHeading.Text = LGS("litInvRevenueRecognition", "Revenue Recognition") & " " & LGS("litInvRecurringVouchers", "Recurring Vouchers")

    End Sub

    ''' <summary>
    ''' Fills the voucher group combo. An invoice gets its own group, locked. A credit note is
    ''' matched to the invoice group in its REF_VOU_GRP column. When no invoice group can be found,
    ''' the combo lists every invoice usage group and the user picks one.
    ''' </summary>
    Private Sub PopulateVoucherGroupDD()
        Dim strCriteria As String
        Dim mstrVG As String = mstrVoucherGroup
        With VoucherTypesDataView()
            If mblnVoucherGroupIsCReditNote = True Then
                'mstrVG is the credit note voucher group (either passed in or selected in cboVouchertype).
                'If the credit note VG was passed in from the sales invoicing screen then populate the VG combo with the
                'only the VG to which the invoice is to be created. NB the underlying invoice VG may be blank indicating that the invoice is
                'already posted so look up the invoice VG.
                .RowFilter = "T71_VOUCHER_GROUP = '" & mstrVoucherGroup & "'"
                ' And binds tighter than Or, so this is true when the control has "U", or when it
                ' has "V" and REF_VOU_GRP is blank. For example, "V" with a blank reference clears
                ' mstrVG, while "V" with reference "SI1" gives "SI1". Or and And do not
                ' short-circuit, so every part is always evaluated.
                If .Item(0)("Voucher_Control").ToString().ToUpper().Contains("U") Or _
                   .Item(0)("Voucher_Control").ToString().ToUpper().Contains("V") And _
                   .Item(0)("REF_VOU_GRP").ToString().Trim().Length = 0 Then
                    mstrVG = ""
                Else
                    mstrVG = .Item(0)("REF_VOU_GRP").ToString()
                End If
            End If
        End With
        'Get all applicable sales invoice voucher groups
        strCriteria = "(T71_USAGE_CODE LIKE 'ID%' OR T71_USAGE_CODE LIKE 'CD%')"
        Dim blnIsBlank As Boolean = False
        ' A blank group widens the list to all usage codes starting with ID and marks the combo as
        ' editable. Otherwise the list holds just that one group.
        If mstrVG.Length = 0 Then
            strCriteria = "T71_USAGE_CODE LIKE 'ID%'"
            blnIsBlank = True
        Else
            strCriteria = "T71_VOUCHER_GROUP = '" & mstrVG & "'"
        End If
        tjcboVoucherGroup.LoadCombo(FMACompany, strCriteria, Nothing)
        If mstrVG.Length > 0 Then
            tjcboVoucherGroup.SelectedValue = mstrVG
        Else
            ' With no group preset, a list that has only one entry selects it at once, so the user
            ' is never left with an empty choice.
            If tjcboVoucherGroup.ListCount = 1 Then
                tjcboVoucherGroup.SelectedIndex = 0
            End If
        End If
        ' A preset group is locked. The user can choose only when the list was widened.
        If blnIsBlank = False Then
            tjcboVoucherGroup.ReadOnly = True
        Else
            tjcboVoucherGroup.ReadOnly = False
        End If
    End Sub

    ''' <summary>
    ''' Returns the currency for a voucher group from its CURRENCY_CODE. "00" and "98" give the home
    ''' company currency. "99" gives blank. Any other code is looked up in the currency list.
    ''' </summary>
    Private Function InvoiceCurrency(ByVal VoucherGroup As String) As String
        Dim dvVoucherTypes As DataView = VoucherTypesDataView()
        With dvVoucherTypes
            .RowFilter = "T71_VOUCHER_GROUP = '" & VoucherGroup & "'"
            If .Count > 0 Then
                'Invoice currency is per the sales invoice voucher group currency code, which may be "default" "any" or a 'fixed' currency code
                Select Case .Item(0)("CURRENCY_CODE").ToString()
                    Case "00", "98"     'default or any
                        InvoiceCurrency = FMAHomeCompany()(0)("FMA_CO_CURRENCY").ToString()
                    Case "99"           'blank - presumably used on NanoFin or TL2000 but not likely used on FMA.
                        'Assume that the user will set the currency on the invoice header screen
                        InvoiceCurrency = ""
                    Case Else           'Fixed currency code. Set the currency from the sales invoicing voucher group
                        ' ToTable copies the currencies into a new table. Its DefaultView can
                        ' therefore be filtered and disposed without changing the view that
                        ' FMACurrencies returns.
                        Using dvCurrencies As DataView = FMACurrencies().ToTable().DefaultView
                            dvCurrencies.RowFilter = "FMA_CURRENCY_CODE = '" & dvVoucherTypes.Item(0)("CURRENCY_CODE").ToString() & "'"
                            ' A fixed code with no matching currency row falls back to the home
                            ' currency. So a code "05" that is missing from the currency list
                            ' gives the home company currency, not blank.
                            If dvCurrencies.Count = 0 Then
                                InvoiceCurrency = FMAHomeCompany()(0)("FMA_CO_CURRENCY").ToString()
                            Else
                                InvoiceCurrency = dvCurrencies.Item(0)("FMA_CURRENCY").ToString()
                            End If
                        End Using
                End Select
            Else
                ' A voucher group that is not in the voucher types view returns blank, the same as
                ' code "99".
                InvoiceCurrency = ""
            End If
        End With
    End Function

    ''' <summary>
    ''' Runs on every tab change. It moves the shared panels onto the new tab, sets the navigation
    ''' buttons and focuses the first useful control.
    ''' </summary>
    Private Sub c1tabInvoice_SelectedIndexChanged(sender As Object, e As EventArgs) Handles c1tabInvoice.SelectedIndexChanged
        Dim objCurrentTab As C1.Win.C1Command.C1DockingTabPage = c1tabInvoice.SelectedTab
        ' The tab index is cast straight to InvoicePage, so the order of the tabs must match the
        ' order of the enum values.
        Dim enumPage As InvoicePage = CType(c1tabInvoice.SelectedIndex, InvoicePage)

        ' The posting heading panel moves only to Posting and the tabs after it. On earlier tabs
        ' it stays where it was.
        If enumPage >= InvoicePage.ipPostings Then
            pnlPosingsRVHeading.Parent = objCurrentTab
        End If

        ' The summary and navigation panels are single controls. Re-parenting them to the selected
        ' tab is what makes them appear on every page.
        pnlSummary.Parent = objCurrentTab
        pnlNavButtons.Parent = objCurrentTab

        ' Next is disabled only on RecurVou, the last page, and Back only on Header, the first.
        btnNext.Enabled = (enumPage < InvoicePage.ipDeferredRevenue)
        btnBack.Enabled = (enumPage > InvoicePage.ipHeader)
        ' Once either postings flag is set, EnableControlsRelevantToPostings runs in place of
        ' SetNextButtonText.
        If mblnPostingsInitialised = True Or mblnPostingsRVInitialised = True Then
            EnableControlsRelevantToPostings()
        Else
            SetNextButtonText()
        End If

        'set the focus
        Select Case c1tabInvoice.SelectedIndex
            Case InvoicePage.ipHeader
                tjtxtCustomer.Focus()
            Case InvoicePage.ipDetails
                ' Selects the NARRATIVE cell of the last grid row, so typing can go on at the end
                ' of the details. The grid must have a column named NARRATIVE.
                fgData.Select(fgData.Rows.Count - 1, fgData.Cols("NARRATIVE").Index, True)
                fgData.Focus()
            Case InvoicePage.ipPostings
                ' An empty book text takes focus first. Otherwise focus goes to the posting grid.
                If tjtxtPosBookText.txtText.TextLength = 0 Then
                    tjtxtPosBookText.Focus()
                Else
                    fgPosting.Focus()
                End If
            Case InvoicePage.ipDeferredRevenue
                tjnumOccurrences.Focus()
        End Select

    End Sub

End Class
