Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command

Partial Public Class ucSalesInvoiceIFCorrections
    Inherits System.Windows.Forms.UserControl

    'used when saving or loading the invoice line - to stop form's Dirty() flag from updating

    ''' <summary>
    ''' Rebinds the postings grid for one invoice and then refreshes the deferred revenue grid from
    ''' the posting under the cursor.
    ''' </summary>
    Private Sub PopulateInvoiceLinePostings(InvoiceId As String)

        With c1fgPostings
            ' Cleared while the grid is rebound and set again at the end, so the Dirty() handling
            ' can tell loading apart from user edits.
            mblnPostingsLoaded = False

            ' Repainting stays off until every column is set up, so the grid is not drawn
            ' half-configured.
            .Redraw = False

            Dim strQuery As String = "SELECT INVOICE_ID, INVOICE_LINE_ID, INVOICE_POSTING_ID, " &
                "ACCOUNT, " &
                "AMOUNT_NET_ACTUAL, " &
                "PROJECT, COST_CENTRE, BOOK_TEXT"
            ' DEFERRED_RV is only selected when the table has it; ISNULL turns a missing flag into
            ' bit 0, so the CBool check further down never meets DBNull.
            If PostingsTableHasDeferredRVCol() Then
                strQuery &= ", ISNULL(DEFERRED_RV,CAST(0 AS bit)) DEFERRED_RV"
            End If
            ' Adds the STATUS column that is captioned as the rejection reason below; Val turns
            ' the id into a number before it goes into the SQL text.
            strQuery &= ", " & TranslateStatusCodes() &
                " FROM FMAIF.SALES_INVOICE_POSTINGS WHERE INVOICE_ID = " & Val(InvoiceId)

            ' Columns can only be looked up by name once the view is bound, so all the column
            ' setup follows this line.
            .DataSource = GetView(strQuery, False)

            .Cols("INVOICE_ID").Visible = False
            .Cols("INVOICE_LINE_ID").Visible = False
            .Cols("INVOICE_POSTING_ID").Visible = False

            .Cols("ACCOUNT").Caption = LGS("litContraAccount", "Contra Account", modLanguage.TextSuffixes.tsNone, "", "", False, False, Nothing)  'translated
            .Cols("ACCOUNT").Width = 100

            .Cols("AMOUNT_NET_ACTUAL").Caption = LGS("litNetAmount", "Net Amount", modLanguage.TextSuffixes.tsNone, "", "", False, False, Nothing)  'translated
            CurrencyColumn(.Cols("AMOUNT_NET_ACTUAL"))
            ' Sizes only the net amount column, across every row from row 0, so the caption and
            ' all amounts fit.
            .AutoSizeCols(0, .Cols("AMOUNT_NET_ACTUAL").Index, .Rows.Count - 1, .Cols("AMOUNT_NET_ACTUAL").Index, 0, AutoSizeFlags.SameSize)

            'match net amount width - with invoice amount used in top row - should look reasonable...
            If .Cols("AMOUNT_NET_ACTUAL").Width < c1fgInvoices.Cols("INVOICE_AMOUNT").Width Then
                ' For example, if auto-sizing gives 80 but the invoice amount column is 110 wide,
                ' this column becomes 110 so the amounts line up visually.
                .Cols("AMOUNT_NET_ACTUAL").Width = c1fgInvoices.Cols("INVOICE_AMOUNT").Width
            End If

            .Cols("PROJECT").Caption = LGS("litProject", "Project", modLanguage.TextSuffixes.tsNone, "", "", False, False, Nothing)  'translated
            .Cols("PROJECT").Width = 75

            .Cols("COST_CENTRE").Caption = LGS("litCostCentre", "Cost Centre", modLanguage.TextSuffixes.tsNone, "", "", False, False, Nothing)  'translated
            .Cols("COST_CENTRE").Width = 75

            .Cols("BOOK_TEXT").Caption = LGS("litBookText", "Book Text", modLanguage.TextSuffixes.tsNone, "", "", False, False, Nothing)  'translated
            .Cols("BOOK_TEXT").Width = 75

            .Cols("STATUS").Caption = LGS("litReasonForRejection", "Reason For Rejection", modLanguage.TextSuffixes.tsNone, "", "", False, False, Nothing)  'translated

            If PostingsTableHasDeferredRVCol() Then
                .Cols("DEFERRED_RV").Width = 75
                .Cols("DEFERRED_RV").Caption = LGS("litDeferredRevenueAbr", "Def.Rv.", modLanguage.TextSuffixes.tsNone, "", "", False, False, Nothing)  'translated

                ' Only a real data row (at or below the fixed rows) whose deferred flag is true
                ' loads a schedule; every other case clears the schedule grid.
                If .Row >= .Rows.Fixed AndAlso CBool(.Item(.Row, .Cols("DEFERRED_RV").Index)) Then
                    PopulateInvoiceDeferredRevenue(.Item(.Row, .Cols("INVOICE_ID").Index), .Item(.Row, .Cols("INVOICE_LINE_ID").Index), .Item(.Row, .Cols("INVOICE_POSTING_ID").Index))
                Else
                    ' The triple -1 means "no deferred posting selected".
                    PopulateInvoiceDeferredRevenue(-1, -1, -1)
                End If
            End If

            .Redraw = True
            mblnPostingsLoaded = True
        End With
    End Sub

    ''' <summary>
    ''' Queries the revenue schedule header and its lines for one posting, each with its own
    ''' translated status, and binds them to fgDeferredRevenue.
    ''' </summary>
    Private Sub PopulateInvoiceDeferredRevenue(ByRef InvoiceId As String, ByRef InvoiceLineId As String, ByRef InvoicePostingId As String)

        If PostingsTableHasDeferredRVCol() Then
            ' When asked to clear and the grid is already bound with no data rows, there is
            ' nothing to change, so the query is skipped.
            If (InvoiceId = -1 And InvoiceLineId = -1 And InvoicePostingId = -1) AndAlso fgDeferredRevenue.DataSource IsNot Nothing AndAlso fgDeferredRevenue.Rows.Count = fgDeferredRevenue.Rows.Fixed Then
                Exit Sub
            End If

            ' TranslateStatusCodes is called twice and its text is edited so that the header and
            ' line statuses read from RVH and RVL and get the distinct aliases STATUS_RVH and
            ' STATUS_RVL; this relies on its output containing "CASE STATUS" and ") AS STATUS".
            Dim strQuery As String = "SELECT " &
                "RVH.INVOICE_ID, " &
                "RVL.INVOICE_LINE_ID, " &
                "RVL.INVOICE_POSTING_ID, " &
                "RVL.INVOICE_RVL_ID, " &
                "RVH.OCCURRENCES, " &
                "RVH.DAY_OF_PERIOD, " & TranslateStatusCodes().Replace("CASE STATUS", "CASE RVH.STATUS").Replace(") AS STATUS", ") AS STATUS_RVH") & ", " &
                "RVL.ACCOUNT, " &
                "RVL.AMOUNT_NET_ACTUAL, " & TranslateStatusCodes().Replace("CASE STATUS", "CASE RVL.STATUS").Replace(") AS STATUS", ") AS STATUS_RVL") &
                " FROM FMAIF.SALES_INVOICE_RVL RVL INNER JOIN FMAIF.SALES_INVOICE_RVH RVH ON RVL.INVOICE_ID = RVH.INVOICE_ID" &
                " WHERE RVL.INVOICE_ID = " & Val(InvoiceId) &
                " AND RVL.INVOICE_LINE_ID = " & Val(InvoiceLineId) &
                " AND RVL.INVOICE_POSTING_ID = " & Val(InvoicePostingId)

            Dim dv As DataView = GetView(strQuery, False)

            With fgDeferredRevenue
                .Redraw = False
                .DataSource = dv
                .Cols("INVOICE_ID").Visible = False
                .Cols("INVOICE_LINE_ID").Visible = False
                .Cols("INVOICE_POSTING_ID").Visible = False
                .Cols("INVOICE_RVL_ID").Visible = False
                .Cols("OCCURRENCES").Caption = LGS("litOccurrences", "Occurrences", modLanguage.TextSuffixes.tsNone, "", "", False, False, Nothing) 'translated
                .Cols("OCCURRENCES").Width = 100
                .Cols("DAY_OF_PERIOD").Caption = LGS("litDayOfPeriod", "Day of Period", modLanguage.TextSuffixes.tsNone, "", "", False, False, Nothing) 'translated
                .Cols("DAY_OF_PERIOD").Width = 100
                .Cols("STATUS_RVH").Caption = LGS("litReasonForRejection", "Reason For Rejection", modLanguage.TextSuffixes.tsNone, "", "", False, False, Nothing) 'translated
                .Cols("ACCOUNT").Caption = LGS("litContraAccount", "Contra Account", modLanguage.TextSuffixes.tsNone, "", "", False, False, Nothing)  'translated
                .Cols("ACCOUNT").Width = 75
                .Cols("AMOUNT_NET_ACTUAL").Caption = LGS("litNetAmount", "Net Amount", modLanguage.TextSuffixes.tsNone, "", "", False, False, Nothing) 'translated
                CurrencyColumn(.Cols("AMOUNT_NET_ACTUAL"))
                ' Same sizing rule as in the postings grid, so both net amount columns line up.
                .AutoSizeCols(0, .Cols("AMOUNT_NET_ACTUAL").Index, .Rows.Count - 1, .Cols("AMOUNT_NET_ACTUAL").Index, 0, AutoSizeFlags.SameSize)
                'match net amount width - with invoice amount used in top row - should look reasonable...
                If .Cols("AMOUNT_NET_ACTUAL").Width < c1fgInvoices.Cols("INVOICE_AMOUNT").Width Then
                    .Cols("AMOUNT_NET_ACTUAL").Width = c1fgInvoices.Cols("INVOICE_AMOUNT").Width
                End If
                .Cols("STATUS_RVL").Caption = LGS("litReasonForRejection", "Reason For Rejection", modLanguage.TextSuffixes.tsNone, "", "", False, False, Nothing) 'translated
                .Redraw = True
            End With

            ' Runs after every reload that gets past the early exit, the clearing call included.
            ShowHideDeferredRevenuePanel(False)
        End If
    End Sub

End Class
