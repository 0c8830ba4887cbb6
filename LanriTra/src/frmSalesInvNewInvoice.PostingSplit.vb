Imports C1.Win.C1FlexGrid


Partial Public Class frmSalesInvNewInvoice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the split panel on the first row whose SELECTED flag is set, on the postings tab
    ''' (index 4) or the recurring-voucher tab (index 5). On any other tab, or when no row is
    ''' selected, it returns without showing anything. btnSplitOK_Click clears each row's flag and
    ''' then calls this again, so repeated calls step through the selected rows one at a time.
    ''' </summary>
    Private Sub SplitPosting()

        Dim fg As C1FlexGrid
        Dim intSplitCol As Integer

        ' The split column must match the one the split routines change. For plain postings it is
        ' AMOUNT. For recurring vouchers it is the debit side when the group is a credit note and
        ' the credit side otherwise, which is the same mapping SplitPostingLineRV uses.
        If c1tabInvoice.SelectedIndex = InvoicePage.ipPostings Then
            fg = fgPosting
            pnlSplitValues.Parent = c1tpPosting
            intSplitCol = fg.Cols("AMOUNT").Index
        ElseIf c1tabInvoice.SelectedIndex = InvoicePage.ipDeferredRevenue Then
            fg = fgPostingRV
            pnlSplitValues.Parent = c1tpRecurringVouchers
            If mblnVoucherGroupIsCReditNote Then
                intSplitCol = fg.Cols("DEBIT_NORMAL_AMOUNT").Index
            Else
                intSplitCol = fg.Cols("CREDIT_NORMAL_AMOUNT").Index
            End If
        Else
            Exit Sub

        End If

        ' Passing -1 makes NextSelectedRow start at the first non-fixed row, so the search always
        ' begins at the top.
        Dim intNextRow As Integer = NextSelectedRow(fg, -1)

        If intNextRow < 0 Then
            Exit Sub

        End If

        ' The entry box starts with the whole amount. Whatever the user leaves in it stays on this
        ' row, and the rest goes to a new row.
        Dim curCurrentSplitValue As Decimal = fg.Rows(intNextRow)(intSplitCol)

        tjnumSplitCurrent.Value = curCurrentSplitValue

        lblSplitOriginal.Text = LGS("litInvSplitInto", "Split " & tjcboCurrency.SelectedValue & " " & Format(curCurrentSplitValue, "#,##0.00") & " Into", TextSuffixes.tsColon, tjcboCurrency.SelectedValue & " " & Format(curCurrentSplitValue, "#,##0.00"), "", False, False, Nothing)

        With fg
            ' Setting Row records the row being split, and btnSplitOK_Click reads it back from the
            ' grid's Row property. Disabling the grid stops the cursor or the selection changing
            ' while the panel is open.
            .Row = intNextRow
            .Enabled = False
            ' Keeps the row on screen by scrolling up if it is above the top visible row, and down
            ' if it is more than 12 rows below it.
            If .TopRow > .Row Then .TopRow = .Row
            If .TopRow < .Row - 12 Then .TopRow = .Row - 12

            pnlSplitValues.Parent = .Parent
            ' Places the panel so the right edge of tjnumSplitCurrent lines up with the right edge
            ' of the split column, which puts the entry box under the value it splits.
            Dim intLeft As Integer = .Left + .Cols(intSplitCol).Left + .Cols(intSplitCol).Width - tjnumSplitCurrent.Left - tjnumSplitCurrent.Width
            intLeft += .ScrollPosition.X
            ' The panel starts just below the row's bottom edge, measured in the parent's
            ' coordinates.
            Dim intTop As Integer = .Top + .Rows(intNextRow).Top + .Rows(intNextRow).HeightDisplay
            intTop += .ScrollPosition.Y

            ' If the panel would run past the bottom of the parent, it moves above the row.
            ' Example: parent height 400, row height 20, panel height 80 and intTop 350 give 430 >
            ' 400. intTop then becomes 350 - 100 = 250, so the panel ends at 330, the row's top.
            If intTop + pnlSplitValues.Size.Height > .Parent.Size.Height Then
                intTop -= (.Rows(intNextRow).HeightDisplay + pnlSplitValues.Size.Height)
            End If

            pnlSplitValues.Location = New Point(intLeft, intTop)

        End With

        pnlSplitValues.Visible = True
        pnlSplitValues.BringToFront()
        tjnumSplitAdded.Value = 0
        tjnumSplitCurrent.Focus()
        fg.Col = intSplitCol

        ' While the panel is shown, Enter triggers btnSplitOK and Escape triggers btnSplitCancel.
        Me.AcceptButton = btnSplitOK
        Me.CancelButton = btnSplitCancel

    End Sub

    Private Function NextSelectedRow(ByVal fg As C1FlexGrid, Optional ByVal StartRow As Integer = -1) As Integer

        ' Starting at row StartRow find the next selected row in the grid
        ' Return -1 if no more selected rows are found

        With fg
            ' A grid that holds only fixed rows has no data rows to check.
            If .Rows.Count = .Rows.Fixed Then
                NextSelectedRow = -1

            Else
                ' Any start below the first data row, including the default -1, is raised to it,
                ' so fixed rows are never tested.
                If StartRow < .Rows.Fixed Then
                    StartRow = .Rows.Fixed
                End If

                For intCount As Integer = StartRow To .Rows.Count - 1
                    If CBool(.Rows(intCount).Item("SELECTED")) Then
                        ' Found the next selected row
                        NextSelectedRow = intCount
                        Exit Function
                    End If
                Next intCount

                ' Could not find a selected row
                NextSelectedRow = -1

            End If

        End With

    End Function

    ''' <summary>
    ''' Splits the row that SplitPosting set, hides the panel, then calls SplitPosting again to open
    ''' the panel on the next selected row. The split routines clear SELECTED even when they change
    ''' nothing, so this loop always moves on. When no selected row is left, the panel stays hidden
    ''' and focus returns to the grid.
    ''' </summary>
    Private Sub btnSplitOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSplitOK.Click

        If c1tabInvoice.SelectedIndex = InvoicePage.ipPostings Then
            SplitPostingLine(fgPosting.Row, CDec(tjnumSplitCurrent.Value))
            RecalculateSubtotalsPosting()
            ' Called directly to hide the panel and re-enable the grid before SplitPosting
            ' disables it again for the next row.
            btnSplitCancel_Click(btnSplitCancel, eventArgs)
            SplitPosting()
            If pnlSplitValues.Visible = False Then
                fgPosting.Focus()
            End If

        ElseIf c1tabInvoice.SelectedIndex = InvoicePage.ipDeferredRevenue Then
            SplitPostingLineRV(fgPostingRV.Row, CDec(tjnumSplitCurrent.Value))
            btnSplitCancel_Click(btnSplitCancel, eventArgs)
            SplitPosting()
            If pnlSplitValues.Visible = False Then
                fgPostingRV.Focus()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Hides the panel and hands the grid back with the cursor on the Selected column. Clicked on
    ''' its own, it leaves the row's SELECTED flag set, so the next SplitPosting call reopens the
    ''' same row.
    ''' </summary>
    Private Sub btnSplitCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSplitCancel.Click
        Dim fg As C1FlexGrid
        pnlSplitValues.Visible = False
        If c1tabInvoice.SelectedIndex = InvoicePage.ipPostings Then
            fg = fgPosting
        ElseIf c1tabInvoice.SelectedIndex = InvoicePage.ipDeferredRevenue Then
            fg = fgPostingRV
        Else
            Exit Sub
        End If

        fg.Enabled = True
        fg.Col = fg.Cols("Selected").Index

    End Sub

    ''' <summary>
    ''' intRow keeps decCurrentNewValue, and a copy inserted directly below it takes the remainder.
    ''' VAT is shared between the two rows in the same proportion.
    ''' </summary>
    Private Sub SplitPostingLine(ByVal intRow As Integer, ByVal decCurrentNewValue As Decimal)

        Dim decNewAmount As Decimal

        With fgPosting

            decNewAmount = .Rows(intRow).Item("AMOUNT") - decCurrentNewValue
            ' Cleared before the zero check so that a row left unchanged still drops out of the
            ' selection loop in btnSplitOK_Click.
            .Rows(intRow).Item("SELECTED") = 0

            ' Entering zero or the full amount leaves nothing to split, so the row stays as it is.
            If decCurrentNewValue = 0 Or decNewAmount = 0 Then
                Exit Sub
            End If

            .Redraw = False

            .Rows.Add()

            For intCount As Integer = 0 To .Cols.Count - 1
                .Rows(.Rows.Count - 1)(intCount) = .Rows(intRow)(intCount)
            Next

            ' Both VAT values are computed before AMOUNT is overwritten, because both read the
            ' original amount. The original row takes the VAT that is left over, so the two VAT
            ' values always add up to the old one. Example: AMOUNT 100, VAT 20 and 30 entered give
            ' decNewAmount 70, VAT 14 on the new row and VAT 6 on the original.
            .Rows(.Rows.Count - 1)(.Cols("AMOUNT_VAT").Index) = .Rows(intRow).Item("AMOUNT_VAT") * (decNewAmount / .Rows(intRow).Item("AMOUNT"))
            .Rows(intRow)(.Cols("AMOUNT_VAT").Index) = .Rows(intRow).Item("AMOUNT_VAT") - .Rows(.Rows.Count - 1).Item("AMOUNT_VAT")

            .Rows(intRow).Item(.Cols("AMOUNT").Index) = decCurrentNewValue
            .Rows(.Rows.Count - 1).Item(.Cols("AMOUNT").Index) = decNewAmount

            ' Rows.Add appends at the bottom, so the copy is moved to intRow + 1 to sit directly
            ' after the row it came from.
            .Rows(.Rows.Count - 1).Move(intRow + 1)
            .Redraw = True

            mblnPostingsModified = True

        End With

    End Sub

    ''' <summary>
    ''' Splits a recurring-voucher line in the same way. It then renumbers the group's lines and
    ''' solves for the new line's final amounts, so that the split side still balances the group's
    ''' first line over all occurrences.
    ''' </summary>
    Private Sub SplitPostingLineRV(ByVal intRow As Integer, ByVal curCurrentNewValue As Decimal)

        With fgPostingRV
            Dim intCount As Integer
            Dim intLineCount As Integer
            Dim decCurrentNewValue As Decimal

            Dim blnForeignCurrency As Boolean
            Dim nstrBaseCurrency As String

            ' Check if the currency differs from the base currency
            nstrBaseCurrency = FMAHomeCompany(False)(0)("FMA_CO_CURRENCY").ToString
            With tjcboCurrency
                blnForeignCurrency = Not nstrBaseCurrency.Equals(.SelectedValue)
            End With

            Dim intDebitNormalAmount As Integer
            Dim intDebitFinalAmount As Integer
            Dim intCreditNormalAmount As Integer
            Dim intCreditFinalAmount As Integer

            ' The intDebit variables always name the side being split and the intCredit variables
            ' name the opposite side. For a credit note these are the debit columns; otherwise the
            ' columns are swapped.
            If mblnVoucherGroupIsCReditNote Then
                intDebitNormalAmount = .Cols("DEBIT_NORMAL_AMOUNT").Index
                intDebitFinalAmount = .Cols("DEBIT_FINAL_AMOUNT").Index
                intCreditNormalAmount = .Cols("CREDIT_NORMAL_AMOUNT").Index
                intCreditFinalAmount = .Cols("CREDIT_FINAL_AMOUNT").Index
            Else
                intDebitNormalAmount = .Cols("CREDIT_NORMAL_AMOUNT").Index
                intDebitFinalAmount = .Cols("CREDIT_FINAL_AMOUNT").Index
                intCreditNormalAmount = .Cols("DEBIT_NORMAL_AMOUNT").Index
                intCreditFinalAmount = .Cols("DEBIT_FINAL_AMOUNT").Index
            End If

            ' decCurrentNewValue holds the remainder for the new row, while curCurrentNewValue is
            ' the amount the original row keeps.
            decCurrentNewValue = .Rows(intRow)(intDebitNormalAmount) - curCurrentNewValue

            .Rows(intRow).Item("SELECTED") = 0


            If curCurrentNewValue = 0 Or decCurrentNewValue = 0 Then
                Exit Sub
            End If

            .Redraw = False

            .Rows.Add()

            For intCount = 0 To .Cols.Count - 1
                .Rows(.Rows.Count - 1)(intCount) = .Rows(intRow)(intCount)
            Next

            .Rows(.Rows.Count - 1).Move(intRow + 1)

            intLineCount = intRow + 1

            Do Until .Rows(intRow).Item("RV_GROUP_NO") <> .Rows(intLineCount).Item("RV_GROUP_NO")

                .Rows(intLineCount).Item("RV_GROUP_LINE_NO") = .Rows(intRow).Item("RV_GROUP_LINE_NO") + intLineCount - intRow

                intLineCount += 1
                If intLineCount = .Rows.Count Then
                    Exit Do
                End If
            Loop

            .Rows(intRow)(intDebitNormalAmount) = curCurrentNewValue
            .Rows(intRow + 1)(intDebitNormalAmount) = decCurrentNewValue

            If blnForeignCurrency Then
                ' The new row's home amount is rounded to 2 decimals away from zero, and the
                ' original row takes the rest, so the two home amounts add up to the old one.
                .Rows(intRow + 1).Item("HOME_AMOUNT_NORMAL") = Decimal.Round(decCurrentNewValue * mdecCurrencyConversion, 2, MidpointRounding.AwayFromZero)
                .Rows(intRow).Item("HOME_AMOUNT_NORMAL") = .Rows(intRow).Item("HOME_AMOUNT_NORMAL") - .Rows(intRow + 1).Item("HOME_AMOUNT_NORMAL")
            Else
                .Rows(intRow + 1).Item("HOME_AMOUNT_NORMAL") = 0
                .Rows(intRow).Item("HOME_AMOUNT_NORMAL") = 0
            End If

            ' Scales the original final amount by entered / (entered + remainder), where the sum
            ' is the old normal amount. CLng then cuts the result to whole cents, rounding halves
            ' to even.
            .Rows(intRow).Item(intDebitFinalAmount) = CLng(.Rows(intRow).Item(intDebitFinalAmount) * 100 * curCurrentNewValue / (curCurrentNewValue + decCurrentNewValue)) / 100

            If blnForeignCurrency Then
                .Rows(intRow).Item("HOME_AMOUNT_FINAL") = Decimal.Round(CDec(.Rows(intRow).Item(intDebitFinalAmount) * mdecCurrencyConversion), 2, MidpointRounding.AwayFromZero)
            Else
                .Rows(intRow).Item("HOME_AMOUNT_FINAL") = 0
            End If

            Dim decOriginalAdjustments As Decimal
            Dim decOriginalHomeAmountAdjustments As Decimal

            ' The code takes each group's rows to be contiguous and numbered from 1, so intRow -
            ' line + 1 is the group's first line and this loop starts at its second.
            intLineCount = intRow - .Rows(intRow).Item("RV_GROUP_LINE_NO") + 2

            Do Until .Rows(intRow).Item("RV_GROUP_NO") <> .Rows(intLineCount).Item("RV_GROUP_NO")

                ' Each line counts its normal amount (occurrences - 1) times plus its final amount
                ' once. The new row is left out because its final amount is the unknown being
                ' solved for.
                If intLineCount <> intRow + 1 Then
                    decOriginalAdjustments = decOriginalAdjustments + (.Rows(intLineCount).Item(intDebitNormalAmount) * (tjnumOccurrences.Value - 1)) + .Rows(intLineCount).Item(intDebitFinalAmount)

                    If blnForeignCurrency Then
                        decOriginalHomeAmountAdjustments = decOriginalHomeAmountAdjustments + (.Rows(intLineCount).Item("HOME_AMOUNT_NORMAL") * (tjnumOccurrences.Value - 1)) + .Rows(intLineCount).Item("HOME_AMOUNT_FINAL")

                    End If

                End If

                intLineCount += 1
                If intLineCount = .Rows.Count Then
                    Exit Do

                End If
            Loop

            decOriginalAdjustments = decOriginalAdjustments + (.Rows(intRow + 1).Item(intDebitNormalAmount) * (tjnumOccurrences.Value - 1))

            decOriginalHomeAmountAdjustments = decOriginalHomeAmountAdjustments + (.Rows(intRow + 1).Item("HOME_AMOUNT_NORMAL") * (tjnumOccurrences.Value - 1))

            intLineCount = intRow - .Rows(intRow).Item("RV_GROUP_LINE_NO") + 1

            ' The new row's final amount absorbs every rounding difference, so the split side over
            ' all occurrences equals the first line's opposite side. Example: 3 occurrences and a
            ' first line of 100 normal, 100.01 final make a target of 300.01. Splitting a
            ' 100/100.01 line into 33.33 and 66.67 gives an original final of 33.33. The known
            ' amounts then sum to 99.99 + 133.34 = 233.33, so the new final is 66.68.
            .Rows(intRow + 1).Item(intDebitFinalAmount) = ((.Rows(intLineCount).Item(intCreditNormalAmount) * (tjnumOccurrences.Value - 1)) + .Rows(intLineCount).Item(intCreditFinalAmount)) - decOriginalAdjustments

            If blnForeignCurrency Then
                ' Home-currency finals are balanced in the same way against the first line's home
                ' amounts. When the invoice is in the home currency, all home values stay zero.
                .Rows(intRow + 1).Item("HOME_AMOUNT_FINAL") = ((.Rows(intLineCount).Item("HOME_AMOUNT_NORMAL") * (tjnumOccurrences.Value - 1)) + .Rows(intLineCount).Item("HOME_AMOUNT_FINAL")) - decOriginalHomeAmountAdjustments
            Else
                .Rows(intRow + 1).Item("HOME_AMOUNT_FINAL") = 0
            End If

            mblnPostingsRVModified = True

            .Redraw = True

            EnablePostingsRVControls()

        End With

    End Sub

    ''' <summary>
    ''' Lays out the tab control and its panels once the form is first shown, then records the
    ''' header values as they stand at that moment.
    ''' </summary>
    Private Sub frmSalesInvNewInvoice_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Shown

        ' Invoice maintenance form
        c1tabInvoice.Location = New Point(-1, uctjFormHeader.Location.Y + uctjFormHeader.Size.Height)
        ' The tab control reaches one pixel past each side of the client area and down to the
        ' status strip. Sizes are set here once, and the anchors keep the controls in step when
        ' the form is resized.
        c1tabInvoice.Size = New System.Drawing.Size(Me.ClientRectangle.Width + 2, (stsInfo.Location.Y - c1tabInvoice.Top) + 1)

        pnlSummary.Location = New Point(0, 0)
        pnlSummary.Size = New System.Drawing.Size(c1tpHeader.DisplayRectangle.Width, pnlSummary.Size.Height)
        pnlSummary.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right

        ' The navigation buttons sit at the bottom of the header page. The header, details and
        ' document panels fill the space between the summary panel and that position.
        pnlNavButtons.Location = New Point(0, c1tpHeader.DisplayRectangle.Height - pnlNavButtons.Size.Height)
        pnlNavButtons.Size = New System.Drawing.Size(c1tpHeader.DisplayRectangle.Width, pnlNavButtons.Size.Height)
        pnlNavButtons.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right

        pnlInvoiceHeader.Location = New Point(0, pnlSummary.Size.Height)
        pnlInvoiceHeader.Size = New System.Drawing.Size(c1tpHeader.DisplayRectangle.Width, pnlNavButtons.Location.Y - pnlInvoiceHeader.Location.Y)
        pnlInvoiceHeader.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right

        pnlDetails.Location = New Point(0, pnlSummary.Size.Height)
        pnlDetails.Size = New System.Drawing.Size(c1tpDetails.DisplayRectangle.Width, pnlNavButtons.Location.Y - pnlDetails.Location.Y)
        pnlDetails.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right

        pnlDocument.Location = New Point(0, pnlSummary.Size.Height)
        pnlDocument.Size = New System.Drawing.Size(c1tpDocument.DisplayRectangle.Width, pnlNavButtons.Location.Y - pnlDocument.Location.Y)
        pnlDocument.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right

        pnlPosingsRVHeading.Location = New Point(0, pnlSummary.Size.Height)
        pnlPosingsRVHeading.Size = New System.Drawing.Size(c1tpPosting.DisplayRectangle.Width, pnlPosingsRVHeading.Size.Height)
        pnlPosingsRVHeading.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right

        ' pnlPostings and pnlPostingsRV get identical bounds below the heading panel, both sized
        ' from the posting page.
        pnlPostings.Location = New Point(0, pnlPosingsRVHeading.Location.Y + pnlPosingsRVHeading.Size.Height)
        pnlPostings.Size = New System.Drawing.Size(c1tpPosting.DisplayRectangle.Width, pnlNavButtons.Location.Y - pnlPostings.Location.Y + 1)
        pnlPostings.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right

        pnlPostingsRV.Location = New Point(0, pnlPosingsRVHeading.Location.Y + pnlPosingsRVHeading.Size.Height)
        pnlPostingsRV.Size = New System.Drawing.Size(c1tpPosting.DisplayRectangle.Width, pnlNavButtons.Location.Y - pnlPostingsRV.Location.Y + 1)
        pnlPostingsRV.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right

        ' Captured after the layout, so each field holds the control's value as it first appears.
        mstrInitialAccount = CNullStr(tjtxtCustomer.Text)
        mstrInitialFAO = tjtxtFAO.Text
        mstrInitialInvAddress = tjtxtInvoiceAddress.Text
        mstrInitialAddHeading = tjtxtAdditionalHeading.Text
        mstrInitialCustRef = tjtxtCustomerRef.Text
        mstrInitialVATCode = CNullStr(tjcboVATCode.SelectedValue)
        mstrInitialVATStyle = CNullStr(tjcboVATStyle.SelectedValue)
        mstrInitialCurrency = CNullStr(tjcboCurrency.SelectedValue)
        mstrInitialOurRef = tjtxtOurReference.Text
        mstrInitialOurContact = CNullStr(tjcboContacts.SelectedValue)
        mstrInitialOurConTel = tjtxtOurContactTel.Text
        ' A null despatch date is not recorded, so mdatInitialDespDate keeps whatever it held
        ' before.
        If tjdatDespatchDate.ValueIsDbNull = False Then mdatInitialDespDate = CDate(tjdatDespatchDate.Value)
        mstrInitialInvLang = CNullStr(tjcboDocLanguage.SelectedValue)

    End Sub

End Class
