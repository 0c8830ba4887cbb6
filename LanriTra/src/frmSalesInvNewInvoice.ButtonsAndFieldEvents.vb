Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command

Partial Public Class frmSalesInvNewInvoice
    Inherits System.Windows.Forms.Form

#Region " VB6 Code"

    ''' <summary>
    ''' Each member has an explicit integer, so reordering the members does not change the value any
    ''' of them stands for.
    ''' </summary>
    Private Enum VoucherGroupTaxRestrictions
        vgtrFixed = 0
        vgtrPromptForNonZero = 1
        vgtrPromptIncludeZero = 2
        vgtrFixedAtZero = 3
    End Enum

#End Region

#Region " VB6 Code only"

    ''' <summary>
    ''' Explicit numbering fixes each page's value independently of the order of the members.
    ''' </summary>
    Private Enum InvoicePage
        ipFrontPage = 0
        ipHeader = 1
        ipDetails = 2
        ipDocument = 3
        ipPostings = 4
        ipDeferredRevenue = 5
    End Enum


    ''' <summary>
    ''' Closes an open split panel, then applies the occurrence count. The grid is rebuilt only when
    ''' the count differs from the last applied one. The controls are re-enabled and the sign check
    ''' runs on every click with a non-zero count.
    ''' </summary>
    Private Sub btnCalculate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCalculate.Click
        If Me.pnlSplitValues.Visible = True Then
            Me.CancelSplit()
        End If

        ' A count that CNullLng converts to zero skips the rebuild, the enabling and the warning.
        If CNullLng(Me.tjnumOccurrences.Value) <> 0 Then
            ' For example, if 12 was applied last and the box still holds 12, the rebuild is
            ' skipped and the code goes straight to enabling and the warning.
            If mlLastAppliedOccurrences <> Me.tjnumOccurrences.Value Then
                If mblnPostingsRVModified Then
                    If modAppPublic.MsgBoxTJ(modLanguage.LGS("msgInvChangeOccurrencesLoseChanges", "Are you sure you want to proceed, you will loose the changes that you have made to the postings below?"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.No Then
                        ' Restores the previous count so that the box keeps matching the rows
                        ' already in the grid.
                        Me.tjnumOccurrences.Value = mlLastAppliedOccurrences
                        Exit Sub
                    End If
                ElseIf mlLastAppliedOccurrences > 0 Then
                    modAppPublic.MsgBoxTJ(modLanguage.LGS("msgInvRecurringAmountsWillBeAmended", "Recurring Amounts will be amended."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                End If
                ' The count is recorded before the rebuild, so a second click with the same value
                ' does not rebuild again.
                mlLastAppliedOccurrences = CLng(Me.tjnumOccurrences.Value)
                Call SetPostingsRVGridtoPostings(False)
            End If

            EnablePostingsRVControls()

            RVContradictoryAmountsWarning()

        End If

    End Sub

    Private Sub btnPostingRVRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPostingRVRefresh.Click
        Me.SetPostingsRVGridtoPostings(True)
        mblnPostingsRVAccountsModified = False
        fgPostingRV.Focus()
    End Sub

    Private Sub btnPostingRVMerge_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPostingRVMerge.Click
        CompressPostingLinesRV()
        fgPostingRV.Focus()
    End Sub

    ''' <summary>
    ''' Returns True at the first data row whose normal and final amounts have opposite signs. A
    ''' zero on either side never counts as a contradiction. With no data rows the function returns
    ''' the default False.
    ''' </summary>
    Private Function RVContradictoryAmounts() As Boolean
        Dim lngRow As Integer

        With fgPostingRV
            For lngRow = .Rows.Fixed To .Rows.Count - 1
                If .Rows(lngRow)("CREDIT_NORMAL_AMOUNT") = 0 And .Rows(lngRow)("CREDIT_FINAL_AMOUNT") = 0 Then
                    ' In VB And binds tighter than Or, so the test reads as (normal > 0 And final
                    ' < 0) Or (normal < 0 And final > 0). Example: debit normal 100 and debit
                    ' final -20 with both credits 0 gives True.
                    If .Rows(lngRow)("DEBIT_NORMAL_AMOUNT") > 0 And .Rows(lngRow)("DEBIT_FINAL_AMOUNT") < 0 Or .Rows(lngRow)("DEBIT_NORMAL_AMOUNT") < 0 And .Rows(lngRow)("DEBIT_FINAL_AMOUNT") > 0 Then
                        RVContradictoryAmounts = True
                        Exit For
                    End If
                Else
                    ' A row is judged on its credit columns as soon as either credit amount is
                    ' non-zero. For example, credit normal 0 with credit final 50 ignores the
                    ' debits.
                    If .Rows(lngRow)("CREDIT_NORMAL_AMOUNT") > 0 And .Rows(lngRow)("CREDIT_FINAL_AMOUNT") < 0 Or .Rows(lngRow)("CREDIT_NORMAL_AMOUNT") < 0 And .Rows(lngRow)("CREDIT_FINAL_AMOUNT") > 0 Then
                        RVContradictoryAmounts = True
                        Exit For
                    End If
                End If
            Next
        End With
    End Function

    Private Sub RVContradictoryAmountsWarning()

        If RVContradictoryAmounts() Then
            modAppPublic.MsgBoxTJ(modLanguage.LGS("msgInvContradictoryAmount", "Warning: Contradictory Amounts"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End If
    End Sub


    ''' <summary>
    ''' Finds a template invoice id in one of two ways: by voucher number within the selected
    ''' voucher group and company, or through the enquiry search when no number is typed. The id is
    ''' then copied into the form. The value -1 means that no template has been found yet.
    ''' </summary>
    Private Sub btnFind_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnFind.Click
        Dim strVouchernumber As String
        Dim lngInvoiceId As Long
        Dim strFieldsNotApplied As String

        strVouchernumber = Me.tjtxtVoucherNumber.Text.Trim()
        lngInvoiceId = -1

        If Len(strVouchernumber) > 0 Then
            ' Left-pads the number with zeros to six characters, so "42" becomes "000042", because
            ' the query compares VOUCHER_NUMBER as exact text.
            strVouchernumber = New String("0"c, 6 - strVouchernumber.Length) & strVouchernumber

            ' Single quotes are doubled so the values cannot end the SQL string literal. The
            ' descending order makes odv(0) the highest INVOICE_ID when a voucher number occurs
            ' more than once.
            Using odv As DataView = GetView("SELECT INVOICE_ID FROM FMA_INV.INVOICES WHERE VOUCHER_GROUP = '" & Replace(CStr(Me.tjcboVoucherGroup.SelectedValue), "'", "''") & "' AND VOUCHER_NUMBER = '" & Replace(strVouchernumber, "'", "''") & "' AND COMPANY = '" & Me.FMACompany & "' Order By Invoice_id Desc")
                If odv.Count = 0 Then
                    ' A typed number that matches nothing ends the click here, without falling
                    ' back to the search form.
                    modAppPublic.MsgBoxTJ(modLanguage.LGS("msgFieldInvalid", "%1 is invalid.", , modLanguage.LGS("litVoucher", "Voucher")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                lngInvoiceId = CLng(odv(0)("INVOICE_ID"))

            End Using

        End If

        If lngInvoiceId < 0 Then
            ' Reached only when the voucher box was blank. The search is pre-filtered by the
            ' current voucher group, customer, currency and customer reference. A negative result
            ' means nothing was picked, and the copy below is skipped.
            With New frmSalesInvEnquiry
                .FMAMenuNumber = Me.FMAMenuNumber

                .uctjFormHeader.CaptionLeft = LGS("cmdCopy", "Copy")
                .Text = Me.Text
                .Icon = Me.Icon
                .AccessibleDescription = Me.AccessibleDescription

                lngInvoiceId = .LookUpForInvoiceTemplate(Me, CNullStr(Me.tjcboVoucherGroup.SelectedValue), CNullStr(Me.tjtxtCustomer.Text), CNullStr(Me.tjcboCurrency.SelectedValue), Me.tjtxtCustomerRef.Text.Trim())

                ' The search form is created for each click, so it is closed and disposed as soon
                ' as the lookup returns.
                .Close()
                .Dispose()
            End With
        End If


        If lngInvoiceId >= 0 Then
            mlngTemplateId = lngInvoiceId

            ' Starts empty. Any text it holds after PopulateDataFromTemplateInvoice returns is
            ' shown below as the list of fields that could not be applied.
            strFieldsNotApplied = ""
            Call PopulateDataFromTemplateInvoice(strFieldsNotApplied)

            ' For credit-note voucher groups, the copied customer, VAT code, VAT style and
            ' currency are locked so they stay as they were copied.
            If mblnVoucherGroupIsCReditNote Then
                tjtxtCustomer.ReadOnly = True

                Me.tjcboVATCode.ReadOnly = True
                Me.tjcboVATStyle.ReadOnly = True
                Me.tjcboCurrency.ReadOnly = True
            End If

            If strFieldsNotApplied.Trim().Length > 0 Then
                modAppPublic.MsgBoxTJ(modLanguage.LGS("litInvFieldsNotApplied", "These fields could not be applied because they are no longer Valid", modLanguage.TextSuffixes.tsColon) & strFieldsNotApplied, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            tjtxtCustomer.SetFocus()

        End If
    End Sub
    Private Sub btnPostingReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPostingReset.Click
        ' Rebuilds fgPosting from the detail lines, then returns focus to it.
        Call Me.SetPostingsGridtoDetails()
        fgPosting.Focus()
    End Sub

    Private Sub btnPostingRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPostingRefresh.Click
    End Sub

    Private Sub optRVDaynnOfPeriod_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRVDaynnOfPeriod.CheckedChanged, optRVLastDayOfPeriod.CheckedChanged
        EnablePostingsRVControls()
    End Sub

    ''' <summary>
    ''' A row with RV_GROUP_LINE_NO = 1 starts a group. A light gray line along the top edge of each
    ''' of its cells separates the groups. The SELECTED cell of such a row is marked Handled, so the
    ''' grid draws nothing else in it.
    ''' </summary>
    Private Sub fgPostingRV_OwnerDrawCell(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles fgPostingRV.OwnerDrawCell
        With CType(eventSender, C1FlexGrid)
            If eventArgs.Row >= .Rows.Fixed Then
                If eventArgs.Graphics Is Nothing = False Then
                    If CType(eventSender, C1FlexGrid)(eventArgs.Row, "RV_GROUP_LINE_NO") = 1 Then
                        Using oPen As New System.Drawing.Pen(Color.LightGray, 1)
                            ' The line runs one pixel above the cell, from one pixel left of it to its
                            ' right edge, so it joins the neighbouring cells' lines without a gap.
                            eventArgs.Graphics.DrawLine(oPen, New Point(eventArgs.Bounds.Left - 1, eventArgs.Bounds.Top - 1), New Point(eventArgs.Bounds.Left + eventArgs.Bounds.Width, eventArgs.Bounds.Top - 1))
                        End Using
                    End If
                End If
                If eventArgs.Col = .Cols("SELECTED").Index Then
                    eventArgs.Handled = .Rows(eventArgs.Row)("RV_GROUP_LINE_NO") = 1
                End If
            End If
        End With
    End Sub

#End Region

    Private Sub fgPosting_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles fgPosting.GotFocus, fgPostingRV.GotFocus
        ' Tab moves through the cells and leaves the grid after the last one. This handler serves
        ' both posting grids.
        CType(eventSender, C1FlexGrid).KeyActionTab = KeyActionEnum.MoveAcrossOut
    End Sub

    ''' <summary>
    ''' Asks before discarding changes, but only when the form is not auto-closing, was not closed
    ''' through OpenNew, and InvoiceHasChanged(False) reports changes. Answering No cancels the
    ''' close.
    ''' </summary>
    Private Sub frmSalesInvNewInvoice_FormClosing(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If FMAClient_Interface.IsFMAAutoClose = False Then
            If Me.OpenNew = False Then
                If Me.InvoiceHasChanged(False) Then

                    ' FinishEditing(True) cancels any cell edit in progress in the three grids
                    ' before the prompt is shown.
                    If Me.fgData.Editor IsNot Nothing Then
                        Me.fgData.FinishEditing(True)
                    End If
                    If Me.fgPosting.Editor IsNot Nothing Then
                        Me.fgPosting.FinishEditing(True)
                    End If
                    If Me.fgPostingRV.Editor IsNot Nothing Then
                        Me.fgPostingRV.FinishEditing(True)
                    End If

                    Me.ActiveControl = Me.c1tabInvoice.SelectedTab

                    eventArgs.Cancel = modAppPublic.MsgBoxTJ(modLanguage.LGS("msgCancelConfirm", "Are you sure you want to cancel these changes?"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.No
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Chooses the Enter and Escape buttons for the tab that is showing. When a grid has an open
    ''' editor, CancelButton is Nothing so Escape reaches the editor.
    ''' </summary>
    Private Sub SetAcceptAndCancelButtons()
        With Me
            If Me.c1tabInvoice.SelectedTab.Equals(Me.c1tpHeader) Then
                Me.CancelButton = Me.btnBack
                ' On the header, Enter runs Find while the voucher-number text has focus and Next
                ' otherwise.
                If Me.tjtxtVoucherNumber.txtText.Focused Then
                    AcceptButton = Me.btnFind
                Else
                    AcceptButton = Me.btnNext
                End If
            ElseIf Me.c1tabInvoice.SelectedTab.Equals(Me.c1tpDetails) Then
                If Me.fgData.Editor Is Nothing Then
                    Me.CancelButton = Me.btnBack
                Else
                    Me.CancelButton = Nothing
                End If
                Me.AcceptButton = Me.btnNext
            ElseIf Me.c1tabInvoice.SelectedTab.Equals(Me.c1tpDocument) Then
                Me.CancelButton = Me.btnBack
                Me.AcceptButton = Me.btnNext
            ElseIf Me.c1tabInvoice.SelectedTab.Equals(Me.c1tpPosting) Then
                If Me.pnlSplitValues.Visible Then
                    Me.CancelButton = Me.btnSplitCancel
                    Me.AcceptButton = Me.btnSplitOK
                Else
                    If Me.fgPosting.Editor Is Nothing Then Me.CancelButton = Me.btnBack Else Me.CancelButton = Nothing

                    ' The search starts at -1 to find the first selected row. The second search
                    ' starts after that row: no second row means Split, another row means Merge.
                    ' For example, with rows 3 and 5 selected the second search finds 5, so Enter
                    ' runs Merge.
                    Dim lngRow As Integer = NextSelectedRow(fgPosting, -1)

                    If lngRow = -1 Then
                        Me.AcceptButton = Me.btnNext
                    Else
                        If NextSelectedRow(fgPosting, lngRow + 1) = -1 Then
                            Me.AcceptButton = Me.btnPostingSplit
                        Else
                            Me.AcceptButton = Me.btnPostingMerge
                        End If
                    End If
                End If

            ElseIf Me.c1tabInvoice.SelectedTab.Equals(Me.c1tpRecurringVouchers) Then
                If Me.pnlSplitValues.Visible Then
                    Me.CancelButton = Me.btnSplitCancel
                    Me.AcceptButton = Me.btnSplitOK
                Else
                    If Me.fgPostingRV.Editor Is Nothing Then Me.CancelButton = Me.btnBack Else Me.CancelButton = Nothing

                    ' Chooses between Next, Split and Merge from the selected rows of fgPostingRV.
                    Dim lngRow As Integer = NextSelectedRow(fgPostingRV, -1)

                    If lngRow = -1 Then
                        Me.AcceptButton = Me.btnNext
                    Else
                        If NextSelectedRow(fgPostingRV, lngRow) = -1 Then
                            Me.AcceptButton = Me.btnPostingSplit
                        Else
                            Me.AcceptButton = Me.btnPostingMerge
                        End If
                    End If
                End If
            End If
        End With
    End Sub


    ''' <summary>
    ''' Runs on both GotFocus and LostFocus, so Enter switches between Find and Next as the voucher
    ''' box gains or loses focus.
    ''' </summary>
    Private Sub tjtxtVoucherNumber_GotFocus(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles tjtxtVoucherNumber.GotFocus, tjtxtVoucherNumber.LostFocus
        Call SetAcceptAndCancelButtons()

    End Sub
    ''' <summary>
    ''' Pushes new book text into the grid's BOOK_TEXT column. With no previous text it fills only
    ''' the blank rows. Otherwise it replaces rows whose trimmed text equals the previous text. Both
    ''' branches then pass the text to AddBookText.
    ''' </summary>
    Private Sub ReplaceBookText(ByVal NewBookText As String, ByRef sender As Object)
        With CType(sender, C1FlexGrid)
            Dim intRow As Integer

            If mstrPreviousBookText.Trim().Length = 0 Then
                For intRow = .Rows.Fixed To .Rows.Count - 1

                    If (.GetData(intRow, "BOOK_TEXT")).ToString.Trim().Length = 0 Then
                        .Rows(intRow)("BOOK_TEXT") = NewBookText
                    End If

                Next intRow
                AddBookText(NewBookText, CType(sender, C1FlexGrid))
            Else
                For intRow = .Rows.Fixed To .Rows.Count - 1

                    ' Example: with previous "Rent", rows reading "Rent " and "Rent" both change,
                    ' while "Rent May" stays as it is.
                    If (.GetData(intRow, "BOOK_TEXT")).ToString.Trim().Equals(mstrPreviousBookText.Trim()) Then
                        .Rows(intRow)("BOOK_TEXT") = NewBookText
                    End If

                Next intRow
                AddBookText(NewBookText, CType(sender, C1FlexGrid))
                ' Only this branch records the new text as the previous text. After the blank-fill
                ' branch the previous text stays empty.
                mstrPreviousBookText = NewBookText
            End If
        End With
    End Sub


    Private Sub tjtxtPosBookText_Validated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tjtxtPosBookText.Validated

        ' fgPosting is updated before fgPostingRV, and each grid is updated only once its posting
        ' rows have been set up.
        Dim strPreviousBookText As String = mstrPreviousBookText
        If Me.mblnPostingsInitialised Then ReplaceBookText(Me.tjtxtPosBookText.Text, Me.fgPosting)
        If Me.mblnPostingsRVInitialised Then
            mstrPreviousBookText = strPreviousBookText
            ReplaceBookText(Me.tjtxtPosBookText.Text, Me.fgPostingRV)
        End If
    End Sub

    Private Sub tjcbo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjcboVoucherGroup.Validated
        With CType(sender, ucTJCombo)
            ' A selection that FMAValidated reports as not validated is cleared, so it cannot stay
            ' selected after leaving the combo.
            If .SelectedValue IsNot Nothing AndAlso .FMAValidated = False Then
                .SelectedValue = Nothing
            End If
        End With
    End Sub

    Private Sub tjtxtPosBookText_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tjtxtPosBookText.GotFocus, btnCalculate.GotFocus, tjnumOccurrences.GotFocus, optRVDaynnOfPeriod.GotFocus, optRVLastDayOfPeriod.GotFocus, tjnumRVDaynnOfPeriod.GotFocus, tjDatRVFromDate.GotFocus, tjnumDiscount.GotFocus, tjnumDiscPerc.GotFocus, tjdatDiscDate.GotFocus, tjdatDueDate.GotFocus
        ' Moving focus to any of these header or recurring fields closes an open split panel.
        Me.CancelSplit()
    End Sub

    Private Sub tjnumOccurrences_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles tjnumOccurrences.Validating
        ' Runs on Validating without setting Cancel, so focus always leaves. It only refreshes
        ' which recurring controls are enabled.
        Call EnablePostingsRVControls()
    End Sub

    Private Sub tjtxtInvoiceAddress_Validated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tjtxtInvoiceAddress.Validated
        ' An emptied address goes back to the text held in Tag, so clearing the box restores the
        ' earlier address instead of leaving it blank.
        If Me.tjtxtInvoiceAddress.Text.Trim.Length = 0 AndAlso Me.tjtxtInvoiceAddress.Tag.trim.length > 0 Then
            Me.tjtxtInvoiceAddress.Text = CStr(Me.tjtxtInvoiceAddress.Tag)
        End If
    End Sub

    Private Sub ActiveReports_DialogActionComplete() Handles ActiveReports.DialogActionComplete
        ' OpenNew is set before Close so that FormClosing skips the discard prompt.
        Me.OpenNew = True
        Me.Close()
    End Sub

End Class
