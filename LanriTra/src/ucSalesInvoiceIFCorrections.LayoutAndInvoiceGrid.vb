Partial Public Class ucSalesInvoiceIFCorrections
    Inherits System.Windows.Forms.UserControl

#Region "Variables"
#End Region

#Region "Form Load"
    ''' <summary>
    ''' Captions are fetched through LGS by resource key, with the second argument as the fallback
    ''' text.
    ''' </summary>
    Private Sub ucInvImpCorrections_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        UcTJContlsFormHeader.HelpButton = True
        UcTJContlsFormHeader.HelpToolTip = LGS("litHelpFormSuffix", "Help")
        UcTJContlsFormHeader.CaptionLeft = LGS("litFMASalesInvoiceInterface", "FMA Sales Invoice Interface")
        UcTJContlsFormHeader.CaptionRight = LGS("litCorrections", "Corrections")

        lblLines.Text = LGS("litInvoiceDetails", "Invoice Details")
        lblPostings.Text = LGS("litInvoicePostings", "Invoice Postings")

        lblInvoices.Text = LGS("litInvoice", "Invoice")

        btnReSubmit.Text = LGS("litProcess", "Process")
        btnClose.Text = LGS("cmdClose", "Close")

    End Sub
#End Region

#Region "Form Resize"
    Private Sub ucInvImpCorrections_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        With c1fgLines
            ' The lines grid takes about 56.5% of the control's width, less 5 pixels; for a width
            ' of 1000 this gives 565 - 5 = 560.
            .SetBounds(.Left, .Top, CInt((Me.Width * 0.565D) - 5), .Height)
        End With

        With c1fgPostings
            ' The postings grid starts 10 pixels beyond the lines grid's width and fills the rest,
            ' so for 1000 it gets Left 570 and Width 1000 - 560 - 10 = 430.
            .SetBounds((c1fgLines.Width + 10), .Top, Me.Width - c1fgLines.Width - 10, .Height)
        End With

        With lblLines
            ' Each caption label sits directly above its grid, indented 5 pixels.
            .SetBounds((c1fgLines.Left + 5), (c1fgLines.Top - lblLines.Height), .Width, .Height)
        End With

        With lblPostings
            .SetBounds((c1fgPostings.Left + 5), (c1fgPostings.Top - lblPostings.Height), .Width, .Height)
        End With

        ' One-pixel line controls act as borders along the top of both grids and down the left
        ' side of the postings grid.
        tjlnLinesGrid.SetBounds(c1fgLines.Left, (c1fgLines.Top - 1), c1fgLines.Width, 1)
        tjlnPostingsGrid.SetBounds(c1fgPostings.Left, (c1fgPostings.Top - 1), c1fgPostings.Width, 1)
        tjlnPostingsGridVert.SetBounds((c1fgPostings.Left - 1), (c1fgPostings.Top - 1), 1, (c1fgPostings.Height + 1))

        ' The panel is only laid out once invoices are bound; FromFormResize is left False, so the
        ' postings grid is reset to full height when no panel shows.
        If c1fgInvoices.DataSource IsNot Nothing Then ShowHideDeferredRevenuePanel()

    End Sub
#End Region

#Region "Deferred Revenue"
    ''' <summary>
    ''' The panel shows only when the postings table has the deferred revenue column and
    ''' fgDeferredRevenue holds at least one non-fixed row.
    ''' </summary>
    Private Sub ShowHideDeferredRevenuePanel(Optional ByRef FromFormResize As Boolean = False)

        'shrink the postings grid to make room for the deferred revenue panel, if there are rows in the grid
        If PostingsTableHasDeferredRVCol() AndAlso fgDeferredRevenue.Rows.Count > fgDeferredRevenue.Rows.Fixed Then
            pnlDeferredRevenue.Visible = True
            With c1fgPostings
                ' The postings grid drops to half the lines grid's height, for example 400 gives
                ' 200.
                .SetBounds(.Left, .Top, .Width, CInt(c1fgLines.Height / 2))
            End With
            With tjlnPostingsGridVert
                .SetBounds(.Left, .Top, .Width, c1fgPostings.Height)
            End With
            ' The panel sits 2 pixels below the postings grid and ends level with the bottom of
            ' the lines grid; with both grids at the same Top and lines height 400, its height is
            ' 400 - 202 = 198.
            pnlDeferredRevenue.SetBounds((c1fgPostings.Left - 2), (c1fgPostings.Top + c1fgPostings.Height + 2), (c1fgPostings.Width + 2), (c1fgLines.Top + c1fgLines.Height - (c1fgPostings.Top + c1fgPostings.Height + 2)))
        Else
            pnlDeferredRevenue.Visible = False
            ' When called with FromFormResize True, the postings grid keeps its current height and
            ' only the panel is hidden.
            If FromFormResize = False Then
                With c1fgPostings
                    .SetBounds(.Left, .Top, .Width, c1fgLines.Height)
                End With

                With tjlnPostingsGridVert
                    .SetBounds(.Left, .Top, .Width, c1fgPostings.Height)
                End With
            End If
        End If

    End Sub
#End Region

#Region "Invoices Grid"
    Private Sub c1fgInvoices_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles c1fgInvoices.AfterRowColChange
        'when a different invoice is selected on the left grid, show lines and postings info for that invoice id

        If mblnInvoicesLoaded AndAlso e.OldRange.r1 <> e.NewRange.r1 Then
            With c1fgInvoices
                If .Rows.Count > .Rows.Fixed Then
                    ' Both detail grids are filled from the INVOICE_ID cell of the current row, so
                    ' they always describe the same invoice.
                    PopulateInvoiceLines(.Item(.Row, .Cols("INVOICE_ID").Index))
                    PopulateInvoiceLinePostings(.Item(.Row, .Cols("INVOICE_ID").Index))
                Else
                    ' With no data rows, -1 is passed in place of an invoice id for both grids.
                    PopulateInvoiceLines(-1)
                    PopulateInvoiceLinePostings(-1)
                End If
            End With
        End If

    End Sub

    ''' <summary>
    ''' Shared by all three grids; cell text passes through GetCharTrans only after the invoices
    ''' grid has a data source.
    ''' </summary>
    Private Sub Grid_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles c1fgInvoices.OwnerDrawCell, c1fgLines.OwnerDrawCell, c1fgPostings.OwnerDrawCell

        If c1fgInvoices.DataSource IsNot Nothing Then
            e.Text = GetCharTrans(e.Text)
        End If

    End Sub

    Private Sub c1fgInvoices_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles c1fgInvoices.ValidateEdit
        Dim strCurrencyCode As String = ""
        Dim strCustomerAccountName As String = ""
        Dim strCustomerVATNumber As String = ""
        Dim strVATCode As String = ""
        Dim strVATStyleCode As String = ""
        Dim blnUpdateExchangeRate As Boolean = False

        With c1fgInvoices
            ' Edits in fixed header rows are not validated.
            If e.Row > (.Rows.Fixed - 1) Then
                Select Case e.Col
                    Case .Cols("ACCOUNT").Index
                        'Account is to be validated as per imprt process.
                        strCurrencyCode = CNullStr(.Item(e.Row, .Cols("CURRENCY_CODE").Index))
                        If GetCustomerAccountInfo(.Editor.Text, FMACompany, strCurrencyCode, strCustomerAccountName, strCustomerVATNumber, strVATCode, strVATStyleCode, modFMA.AccountStatus.asNormal) Then
                            ' Example: the row holds GBP and the account lookup returns EUR, so
                            ' the cell becomes EUR and the exchange rate is refreshed below.
                            If CNullStr(.Item(e.Row, .Cols("CURRENCY_CODE").Index)) <> strCurrencyCode Then
                                .Item(e.Row, .Cols("CURRENCY_CODE").Index) = strCurrencyCode
                                blnUpdateExchangeRate = True
                            End If
                            ' On a valid account, the VAT number, code, rate and style are always
                            ' overwritten from the account, with the rate looked up from the VAT
                            ' code.
                            .Item(e.Row, .Cols("VAT_REG_NO").Index) = strCustomerVATNumber
                            .Item(e.Row, .Cols("VAT_CODE").Index) = strVATCode
                            .Item(e.Row, .Cols("VAT_RATE").Index) = GetVATRate(strVATCode, FMACompany)
                            .Item(e.Row, .Cols("INVOICE_VAT_STYLE").Index) = InvoiceVATStyleLanguage(strVATStyleCode)
                            .Item(e.Row, .Cols("INVOICE_VAT_STYLE_CODE").Index) = strVATStyleCode
                        Else
                            MsgBoxTJ(LGS("msgFieldInvalid", "The Account specified is invalid.", , .Cols("ACCOUNT").Caption), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            ' Cancelling keeps the edit from being committed, and Exit Sub skips
                            ' the exchange-rate refresh.
                            e.Cancel = True
                            Exit Sub
                        End If

                    Case .Cols("INVOICE_AMOUNT").Index
                        ' When PreventAmountEdit is set, the edit is cancelled with no message.
                        If PreventAmountEdit Then
                            e.Cancel = True
                            Exit Sub
                        Else
                            ' An empty amount is rejected with a warning; any other text is
                            ' accepted here.
                            If .Editor.Text.Length = 0 Then
                                MsgBoxTJ(LGS("msgFieldReqd", "Invoice Amount is required.", , .Cols("INVOICE_AMOUNT").Caption), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If

                    Case .Cols("CURRENCY_CODE").Index
                        ' The new currency comes from the editor text, because the cell still
                        ' holds the old value while validation runs.
                        strCurrencyCode = .Editor.Text
                        blnUpdateExchangeRate = True

                End Select

                If blnUpdateExchangeRate = True Then
                    ' The rate is looked up for the current date and time, using the company in
                    ' FMACompany.
                    Dim dblExchangeRate As Double = FMAExchangeRateFromCurrency(strCurrencyCode, Now(), FMACompany, False)

                    If dblExchangeRate > 0 Then
                        .Item(e.Row, .Cols("CURRENCY_CONV_RATE").Index) = dblExchangeRate
                    Else
                        ' A rate of zero or less blanks the cell rather than storing it.
                        .Item(e.Row, .Cols("CURRENCY_CONV_RATE").Index) = ""
                    End If
                End If

            End If
        End With

    End Sub

#End Region

End Class
