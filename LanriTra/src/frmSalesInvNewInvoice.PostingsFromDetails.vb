Imports C1.Win.C1FlexGrid

Partial Public Class frmSalesInvNewInvoice
    Inherits System.Windows.Forms.Form

#Region " Data/Posting Grid Manipulation "

    ''' <summary>
    ''' Discards every posting row and adds one per detail line with a non-zero net amount, so a
    ''' line with a net of zero gets no posting row.
    ''' </summary>
    Private Sub SetPostingsGridtoDetails()

        With fgPosting
            ' Removing the first non-fixed row until only fixed rows remain clears all earlier
            ' postings, including manual edits.
            Do While .Rows.Count <> .Rows.Fixed
                .Rows.Remove(.Rows.Fixed)
            Loop

            Dim strBookText As String

            strBookText = tjtxtPosBookText.Text

            ' One codes object serves every row's account checks.
            Dim objValidFMACodes As New clsValidFMABookingCodes(FMACompany)

            'needed to access sales invoicing narrative - bookings enhancement
            Using dv As DataView = modFMASalesInvCachedData.Narratives.ToTable().DefaultView

                For intRowCount = fgData.Rows.Fixed To fgData.Rows.Count - 1
                    'dont include lines with no net amount
                    If modDatabase.CNullDec(fgData.Rows(intRowCount)("Amount_Net")) <> 0 Then
                        ' AddItem appends a row, so every write that follows targets the last row.
                        .AddItem("0")
                        .Rows(.Rows.Count - 1)(.Cols("LINE_NO").Index) = fgData.Rows(intRowCount)("INVOICE_LINE_ID")
                        .Rows(.Rows.Count - 1)(.Cols("NARRATIVE").Index) = fgData.Rows(intRowCount)("NARRATIVE")
                        .Rows(.Rows.Count - 1)(.Cols("AMOUNT").Index) = fgData.Rows(intRowCount)("AMOUNT_NET")
                        .Rows(.Rows.Count - 1)(.Cols("VAT_CODE").Index) = fgData.Rows(intRowCount)("VAT_CODE")
                        .Rows(.Rows.Count - 1)(.Cols("VAT_RATE").Index) = fgData.Rows(intRowCount)("VAT_RATE")
                        .Rows(.Rows.Count - 1)(.Cols("AMOUNT_VAT").Index) = fgData.Rows(intRowCount)("AMOUNT_VAT")
                        .Rows(.Rows.Count - 1)(.Cols("BOOK_TEXT").Index) = strBookText

                        If modDatabase.CNullLng(fgData.Rows(intRowCount)("NARRATIVE_ID")) > 0 Then
                            ' The filter narrows the cached narratives to this line's narrative;
                            ' only the first match, dv(0), is used.
                            dv.RowFilter = "NARRATIVE_ID = " & fgData.Rows(intRowCount)("Narrative_Id")

                            If dv.Count > 0 Then

                                ' Both checks run, because And does not short-circuit. The account
                                ' must be a valid contra account and valid for the selected
                                ' currency.
                                If (objValidFMACodes.ValidContraAccount( _
                                        modDatabase.CNullStr(dv(0)("ACCOUNT"))) And objValidFMACodes.ValidContraAccountCurrency( _
                                        modDatabase.CNullStr(dv(0)("ACCOUNT")), tjcboCurrency.SelectedValue)) Then

                                    .Rows(.Rows.Count - 1)(.Cols("CONTRA_ACCOUNT").Index) = FormatAccount(dv(0)("ACCOUNT"))

                                    .Rows(.Rows.Count - 1)(.Cols("PROJECT").Index) = objValidFMACodes.ContraAccountDefaultACode(dv(0)("ACCOUNT"), "PROJECT")
                                    .Rows(.Rows.Count - 1)(.Cols("COST_CENTRE").Index) = objValidFMACodes.ContraAccountDefaultACode(dv(0)("ACCOUNT"), "COST_CENTRE")
                                    .Rows(.Rows.Count - 1)(.Cols("A_CODE").Index) = objValidFMACodes.ContraAccountDefaultACode(dv(0)("ACCOUNT"), "A_CODE")

                                    ' v4.6.6 22/03/2004 :
                                    ' if the account has a default f_code then take it onto the line
                                    ' f_code may be needed for asset module calculation (e.g. office >= 5000)
                                    If modDatabase.CNullStr(objValidFMACodes.ContraAccountDefaultACode(dv(0)("ACCOUNT"), "F_CODE")).Length > 0 Then
                                        Dim strAssetledgerFcode As String = objValidFMACodes.ContraAccountDefaultACode(dv(0)("ACCOUNT"), "F_CODE")
                                        If strAssetledgerFcode.Length = 0 Then
                                            .Rows(.Rows.Count - 1)(.Cols("ASSET_LEDGER").Index) = ""
                                            .Rows(.Rows.Count - 1)(.Cols("F_CODE").Index) = ""
                                        Else
                                            ' The account's default F code is split into its first
                                            ' three characters for the asset ledger and the rest
                                            ' for the F code, so "ABC123" gives "ABC" and "123".
                                            .Rows(.Rows.Count - 1)(.Cols("ASSET_LEDGER").Index) = strAssetledgerFcode.Substring(0, 3)
                                            .Rows(.Rows.Count - 1)(.Cols("F_CODE").Index) = strAssetledgerFcode.Substring(3)
                                        End If
                                    End If

                                Else
                                    ' An account that fails either check is still shown, but
                                    ' without default project, cost centre or analysis codes.
                                    .Rows(.Rows.Count - 1)(.Cols("CONTRA_ACCOUNT").Index) = FormatAccount(modDatabase.CNullStr(dv(0)("ACCOUNT")))
                                End If

                                ' The narrative's own booking text replaces the screen's text set
                                ' earlier. It is also added to the column's drop-down list.
                                If modDatabase.CNullStr(dv(0)("BOOK_TEXT")).Trim.Length > 0 Then
                                    .Rows(.Rows.Count - 1)(.Cols("BOOK_TEXT").Index) = modAppPublic.GetCharTrans( _
                                        dv(0)("BOOK_TEXT"))
                                    AddBookText(.Rows(.Rows.Count - 1)(.Cols("BOOK_TEXT").Index), fgPosting)
                                End If
                            End If
                        End If
                        ' for recurring vouchers, set use recurring voucher to be validated as true if required
                        ' NOTE: this needs to be done after the account has been set in the grid and calc statement above
                        If modFMASalesInvoicing.RecurringVoucherAllowedForVG(mstrVoucherGroup) Then
                            If Not .Rows(.Rows.Count - 1)("CONTRA_ACCOUNT") Is Nothing Then
                                ' The flag is set only when both the voucher group and this row's
                                ' account allow recurring vouchers. ShowHideRelevantColumns later
                                ' resets it to False for rows whose account does not qualify.
                                If modFMASalesInvoicing.RecurringVoucherAllowedForAccountVG(.Rows(.Rows.Count - 1)("CONTRA_ACCOUNT"), mstrVoucherGroup) Then
                                    .Rows(.Rows.Count - 1)(.Cols("USE_RECURRING_VOUCHER").Index) = True
                                End If
                            End If
                        End If
                    End If
                Next
            End Using

            If .Rows.Count > 2 Then .Row = 2

            ShowHideRelevantColumns()
            RecalculateSubtotalsPosting()

            ' Puts the cursor on the first data row when there is one.
            If (.Rows.Count > .Rows.Fixed) Then .Select(.Rows.Fixed, 0, True)
        End With

        mblnPostingsModified = False

    End Sub

#End Region

#Region " Grid Rules "

    ''' <summary>
    ''' Dots a seven-character account after its first character, so "1234567" becomes "1.234567";
    ''' other lengths are returned unchanged.
    ''' </summary>
    Private Function FormatAccount(ByVal Account As String) As String

        If Account.Length <> 7 Then
            FormatAccount = Account
        Else
            FormatAccount = Account.Substring(0, 1) + "." + Account.Substring(1, 6)
        End If

    End Function

    ''' <summary>
    ''' Shows the A code, F code, asset-ledger and recurring-voucher columns only if at least one
    ''' posting row's contra account calls for them, so a grid with no contra accounts hides all
    ''' four.
    ''' </summary>
    Private Sub ShowHideRelevantColumns()

        Dim objValidFMACodes As New clsValidFMABookingCodes(FMACompany)
        Dim strAnalysisRule As String
        Dim intRowCount As Integer
        Dim blnShowACode As Boolean
        Dim blnShowFCode As Boolean
        Dim blnShowUseRecurringVoucher As Boolean

        With fgPosting
            ' Redraw is turned off while rows and columns change and turned back on at the end, so
            ' the grid repaints once.
            .Redraw = False

            For intRowCount = .Rows.Fixed To .Rows.Count - 1
                ' The nonzero length is treated as True, so rows with a blank contra account are
                ' skipped entirely.
                If modDatabase.CNullStr(.Rows(intRowCount)("CONTRA_ACCOUNT")).Trim.Length Then
                    strAnalysisRule = objValidFMACodes.FMAAnalysisRule(.Rows(intRowCount)("CONTRA_ACCOUNT"))
                    If UCase(strAnalysisRule) = "A" Then
                        blnShowACode = True
                    ElseIf strAnalysisRule = "F" Then
                        blnShowFCode = True
                    End If
                    ' using recurring slightly differnt as it only shows if voucher group is set up for recurring vouchers
                    ' and the account is not a basic 4 account or suspense
                    If modFMASalesInvoicing.RecurringVoucherAllowedForAccountVG(.Rows(intRowCount)("CONTRA_ACCOUNT"), mstrVoucherGroup) Then
                        blnShowUseRecurringVoucher = True
                    Else
                        ' Clears the recurring flag on rows whose account does not qualify, so the
                        ' flag cannot survive a change of account.
                        Dim crgDeselectUseRecurringVoucher As CellRange
                        crgDeselectUseRecurringVoucher = .GetCellRange(intRowCount, .Cols("USE_RECURRING_VOUCHER").Index)
                        crgDeselectUseRecurringVoucher.Data = False
                    End If
                End If
            Next intRowCount

            .Cols("A_CODE").Visible = blnShowACode
            .Cols("F_CODE").Visible = blnShowFCode
            .Cols("ASSET_LEDGER").Visible = blnShowFCode
            .Cols("USE_RECURRING_VOUCHER").Visible = blnShowUseRecurringVoucher

            If .Cols.Count > 0 And .Cols("NARRATIVE").Index > -1 Then
                ' Widens NARRATIVE by the gap between BOOK_TEXT's right edge and the scrollable
                ' width. With a width of 800 and BOOK_TEXT at 500 plus 200, it grows by 100; a
                ' negative gap shrinks it.
                .Cols("NARRATIVE").Width += (.ScrollableRectangle.Width - _
                    (.Cols("BOOK_TEXT").Left + .Cols("BOOK_TEXT").Width))

                ' The shrink is limited to a minimum width of 160.
                If .Cols("NARRATIVE").Width < 160 Then .Cols("NARRATIVE").Width = 160
            End If

            .Redraw = True
        End With

        ' The button text is refreshed after the column visibility is settled.
        SetNextButtonText()
    End Sub

#End Region


    ''' <summary>
    ''' Finds the voucher group's TEXT_KEY in the cached voucher types, then that key's TEXT in the
    ''' cached booking texts, using the first match at each step. It returns an empty string when
    ''' either lookup finds nothing.
    ''' </summary>
    Private Function GetDefaultBookText() As String

        Using dv As DataView = modFMASalesInvCachedData.VoucherTypesDataView.ToTable().DefaultView()
            dv.RowFilter = "T71_VOUCHER_GROUP = '" + mstrVoucherGroup + "'"
            If dv.Count() > 0 Then
                Using dv2 As DataView = modFMASalesInvCachedData.FMABookText.ToTable().DefaultView()
                    dv2.RowFilter = "DBKEY = '" + dv(0)("TEXT_KEY").ToString() + "'"
                    If (dv2.Count() > 0) Then Return dv2(0)("TEXT").ToString()
                End Using
            End If
        End Using

        Return ""
    End Function


    ''' <summary>
    ''' Prepends the text to the column's pipe-separated ComboList, so the newest text appears
    ''' first. Blank text is ignored.
    ''' </summary>
    Private Sub AddBookText(ByVal BookText As String, ByVal fg As C1FlexGrid)
        With fg
            If BookText.Trim.Length Then
                ' The check looks for the whole text between separators in the list, so a text
                ' already in it is not added a second time.
                If Not ("|" + .Cols("BOOK_TEXT").ComboList + "|").Contains("|" + BookText + "|") Then
                    .Cols("BOOK_TEXT").ComboList = "|" + BookText + .Cols("BOOK_TEXT").ComboList
                End If
            End If
        End With
    End Sub

End Class
