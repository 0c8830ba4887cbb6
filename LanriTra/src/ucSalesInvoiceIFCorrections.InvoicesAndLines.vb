Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports System.Threading

Partial Public Class ucSalesInvoiceIFCorrections
    Inherits System.Windows.Forms.UserControl

    Private Sub PopulateInvoices()

        With c1fgInvoices

            mblnInvoicesLoaded = False

            ' ORIGINAL_ACCOUNT and INVOICE_VAT_STYLE_CODE keep the raw account and numeric style
            ' beside the visible ACCOUNT and the translated INVOICE_VAT_STYLE text. The company
            ' value has its single quotes doubled so it stays inside the literal.
            Dim strSQL As String = "SELECT INVOICE_ID, ACCOUNT AS ORIGINAL_ACCOUNT, INVOICE_VAT_STYLE AS INVOICE_VAT_STYLE_CODE, VOUCHER_GROUP, VOUCHER_DATE, CUSTOMER_NAME, ACCOUNT, FAO, CUSTOMER_EMAIL, BOOK_DATE, BOOK_TEXT, ADDITIONAL_HEADING, CUSTOMER_REFERENCE, PAYMENT_DUE_DATE, INVOICE_AMOUNT, CURRENCY_CODE, CURRENCY_CONV_RATE, VAT_REG_NO, " & VATStyleSQL() & ", VAT_CODE, VAT_RATE, OUR_REFERENCE, " & TranslateStatusCodes() & " FROM FMAIF.SALES_INVOICES WHERE COMPANY = '" & Replace(Me.FMACompany, "'", "''") & "'"
            ' When ImportAllInvoices is False, only rows whose IMPORTED_BY equals the current
            ' user's UserID are kept.
            If Not Me.ImportAllInvoices Then strSQL = strSQL & " AND IMPORTED_BY ='" & Replace(CStr(gApp.CurrentFMAUser.UserID), "'", "''") & "'"
            .DataSource = GetView(strSQL, False)

            .Cols("INVOICE_ID").Visible = False
            .Cols("ORIGINAL_ACCOUNT").Visible = False
            .Cols("INVOICE_VAT_STYLE_CODE").Visible = False
            .Cols("VOUCHER_GROUP").Caption = LGS("litVoucherGroupShort", "Vou. Grp.")
            .Cols("VOUCHER_DATE").Caption = LGS("litVoucherDate", "Voucher Date")
            ' Date columns use the current thread culture's short date pattern, so the display
            ' follows the user's regional settings.
            .Cols("VOUCHER_DATE").Format = Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
            .Cols("CUSTOMER_NAME").Caption = LGS("litCustomerName", "Customer Name")
            .Cols("ACCOUNT").Caption = LGS("litAccount", "Account")
            .Cols("FAO").Caption = LGS("litInvForTheAttentionOf", "For the Attention of")
            .Cols("CUSTOMER_EMAIL").Caption = LGS("litCustomerEmail", "Customer Email")
            .Cols("BOOK_DATE").Caption = LGS("litBookDate", "Book Date")
            .Cols("BOOK_DATE").Format = Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
            .Cols("BOOK_TEXT").Caption = LGS("litBookText", "Book Text")
            .Cols("ADDITIONAL_HEADING").Caption = LGS("litInvAdditionalHeading", "Additional Heading")
            .Cols("CUSTOMER_REFERENCE").Caption = LGS("litInvCustomerReference", "Customer Reference")
            .Cols("PAYMENT_DUE_DATE").Caption = LGS("litDueDate", "Due Date")
            .Cols("PAYMENT_DUE_DATE").Format = Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
            .Cols("INVOICE_AMOUNT").Caption = LGS("litNetTotal", "Net Total")
            Me.CurrencyColumn(.Cols("INVOICE_AMOUNT"))
            .Cols("CURRENCY_CODE").Caption = LGS("litCurrency", "Currency")
            .Cols("CURRENCY_CONV_RATE").Caption = LGS("litCurrencyRate", "Currency Rate")
            .Cols("CURRENCY_CONV_RATE").TextAlignFixed = TextAlignEnum.RightCenter
            .Cols("VAT_REG_NO").Caption = LGS("litVATRegNo", "VAT Reg. No.")
            .Cols("INVOICE_VAT_STYLE").Caption = LGS("litVATStyle", "VAT Style")
            .Cols("VAT_CODE").Caption = LGS("litVATCode", "VAT Code")
            .Cols("VAT_RATE").Caption = LGS("litVATPct", "VAT %")
            Me.VATColumn(.Cols("VAT_RATE"))
            .Cols("OUR_REFERENCE").Caption = LGS("litReferenceOurShort", "Our Ref.")
            .Cols("STATUS").Caption = LGS("litReasonForRejection", "Reason for Rejection")

            ' Sizes every row from the header down and every visible column, so it must run after
            ' the captions are set for the header text to count. The detail grid later copies some
            ' of these widths.
            .AutoSizeCols(0, 0, .Rows.Count - 1, .Cols.Count - 1, 0, AutoSizeFlags.IgnoreHidden)
            mblnInvoicesLoaded = True

            ' Rows.Fixed counts the header rows, so this is true only when at least one invoice
            ' came back.
            If .Rows.Count > .Rows.Fixed Then
                ' Row is the grid's current row after rebinding, and its hidden INVOICE_ID keys
                ' both detail queries.
                Me.PopulateInvoiceLines(.Item(.Row, .Cols("INVOICE_ID").Index))
                Me.PopulateInvoiceLinePostings(.Item(.Row, .Cols("INVOICE_ID").Index))
            Else
                ' With no invoice rows, -1 is passed so the detail grids are still rebound instead
                ' of keeping the previous invoice's rows.
                Me.PopulateInvoiceLines(-1)
                Me.PopulateInvoiceLinePostings(-1)
            End If

        End With

    End Sub

    ''' <summary>
    ''' Builds a CASE expression that maps style codes 0, 3, 4, 5 and 2 to translated labels. Any
    ''' other code, including null, gives an empty string. Codes 4 and 5 join two translations, so
    ''' code 4 shows as "EC - Goods". Apostrophes in translations are doubled so they cannot end the
    ''' SQL literal.
    ''' </summary>
    Private Function VATStyleSQL()
        Return " CASE INVOICE_VAT_STYLE  WHEN " & 0 & " THEN '" & Replace(LGS("litVATInland", "Inland"), "'", "''") & "' WHEN " & 3 & " THEN '" & Replace(LGS("litVATInlandMulti", "Inland Multi-rate"), "'", "''") & "' WHEN " & 4 & " THEN '" & Replace(LGS("litEC", "EC"), "'", "''") & " - " & Replace(LGS("litGoods", "Goods"), "'", "''") & "' WHEN " & 5 & " THEN '" & Replace(LGS("litEC", "EC"), "'", "''") & " - " & Replace(LGS("litServices", "Services"), "'", "''") & "' WHEN " & 2 & " THEN '" & Replace(LGS("litNonEC", "Non-EC"), "'", "''") & "' ELSE '' END AS INVOICE_VAT_STYLE"
    End Function

#Region "Detail data"

    ''' <summary>
    ''' The caller's Object cell value, or -1, is converted to a String on entry.
    ''' </summary>
    Private Sub PopulateInvoiceLines(ByVal InvoiceId As String)

        With c1fgLines
            ' Turns repainting off while the grid is rebound and reformatted, then turns it back
            ' on at the end.
            .Redraw = False
            .DataSource = GetView("SELECT INVOICE_ID, INVOICE_LINE_ID, NARRATIVE, AMOUNT_NET_ACTUAL, AMOUNT_VAT_ACTUAL, AMOUNT_GROSS_ACTUAL, VAT_CODE, VAT_RATE, " & TranslateStatusCodes() & " FROM FMAIF.SALES_INVOICE_LINES WHERE INVOICE_ID = '" & Replace(InvoiceId, "'", "''") & "'", False)
            .Cols("INVOICE_ID").Visible = False
            .Cols("INVOICE_LINE_ID").Visible = False
            .Cols("NARRATIVE").Caption = LGS("litNarrative", "Narrative")
            .Cols("NARRATIVE").Width = 175
            .Cols("AMOUNT_NET_ACTUAL").Caption = LGS("litNetAmount", "Net Amount")
            Me.CurrencyColumn(.Cols("AMOUNT_NET_ACTUAL"))
            .AutoSizeCols(0, .Cols("AMOUNT_NET_ACTUAL").Index, .Rows.Count - 1, .Cols("AMOUNT_NET_ACTUAL").Index, 0, AutoSizeFlags.IgnoreHidden)
            ' Widens the net amount column to at least the invoice grid's INVOICE_AMOUNT width,
            ' but never narrows it.
            If .Cols("AMOUNT_NET_ACTUAL").Width < c1fgInvoices.Cols("INVOICE_AMOUNT").Width Then .Cols("AMOUNT_NET_ACTUAL").Width = c1fgInvoices.Cols("INVOICE_AMOUNT").Width
            .Cols("AMOUNT_VAT_ACTUAL").Caption = LGS("litVAT", "VAT")
            Me.CurrencyColumn(.Cols("AMOUNT_VAT_ACTUAL"))
            .AutoSizeCols(0, .Cols("AMOUNT_VAT_ACTUAL").Index, .Rows.Count - 1, .Cols("AMOUNT_VAT_ACTUAL").Index, 0, AutoSizeFlags.IgnoreHidden)
            .Cols("AMOUNT_GROSS_ACTUAL").Caption = LGS("litGrossAmount", "Gross Amount")
            Me.CurrencyColumn(.Cols("AMOUNT_GROSS_ACTUAL"))
            .AutoSizeCols(0, .Cols("AMOUNT_GROSS_ACTUAL").Index, .Rows.Count - 1, .Cols("AMOUNT_GROSS_ACTUAL").Index, 0, AutoSizeFlags.IgnoreHidden)
            .Cols("VAT_CODE").Caption = LGS("litVATCode", "VAT Code")
            ' The VAT code and rate widths are copied from the invoice grid, which depends on
            ' PopulateInvoices having autosized it.
            .Cols("VAT_CODE").Width = c1fgInvoices.Cols("VAT_CODE").Width
            .Cols("VAT_RATE").Caption = LGS("litVATPct", "VAT %")
            .Cols("VAT_RATE").Width = c1fgInvoices.Cols("VAT_RATE").Width
            Me.VATColumn(.Cols("VAT_RATE"))
            .Cols("STATUS").Caption = LGS("litReasonForRejection", "Reason For Rejection")
            .Redraw = True
        End With

    End Sub

#End Region

End Class
