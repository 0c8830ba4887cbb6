Imports VB = Microsoft.VisualBasic
Imports System.Xml.XPath
Imports CCRUNTime2
Imports System.Data.SqlClient

Partial Public Class frmSalesInvNewInvoice
    Inherits System.Windows.Forms.Form

    Private Sub SetPostingsRVGridtoPostings(Optional ByVal FullRefresh As Boolean = False)
        Dim icount As Integer
        Dim iRVLineCount As Integer
        Dim lCol As Integer
        Dim lCol2 As Integer
        Dim ShowAllRows As Boolean
        Dim dvInvRVRules As DataView
        iRVLineCount = fgPostingRV.Rows.Fixed - 1
        mblnAutoChangingRVGridCell = True
        With fgPostingRV
            ' Rows are rebuilt when the grid is empty, when the RV rows were modified, when a full
            ' refresh is asked for, or when no account was edited; otherwise only the amounts are
            ' refreshed in place.
            ShowAllRows = (.Rows.Count = .Rows.Fixed Or mblnPostingsRVModified Or FullRefresh Or Not mblnPostingsRVAccountsModified)
            dvInvRVRules = modFMASalesInvCachedData.InvRVRules(False)
            Try
                RecalculateSubtotalsPosting()
                If ShowAllRows Then
                    .Rows.Count = .Rows.Fixed
                End If
                For icount = fgPosting.Rows.Fixed To fgPosting.Rows.Count - 1
                    If fgPosting.Rows(icount)("USE_RECURRING_VOUCHER") Then
                        iRVLineCount = iRVLineCount + 1
                        'Add main row if necessary
                        If ShowAllRows Then
                            .AddItem("0") 'Add an empty row
                            .Rows(.Rows.Count - 1)(.Cols("POSTING_GRID_LINE_NO").Index) = icount - fgPosting.Rows.Fixed + 1
                            ' Each pair adds two rows, so this numbers pairs in order; for
                            ' example, with two fixed rows the first main row gives (3-1)/2 = 1
                            ' and the next gives (5-1)/2 = 2.
                            .Rows(.Rows.Count - 1)(.Cols("RV_GROUP_NO").Index) = (.Rows.Count - 1) / 2
                            .Rows(.Rows.Count - 1)(.Cols("RV_GROUP_LINE_NO").Index) = 1
                            .Rows(.Rows.Count - 1)(.Cols("CONTRA_ACCOUNT").Index) = fgPosting.Rows(icount)("CONTRA_ACCOUNT")
                            .Rows(.Rows.Count - 1)(.Cols("PROJECT").Index) = fgPosting.Rows(icount)("PROJECT")
                            .Rows(.Rows.Count - 1)(.Cols("COST_CENTRE").Index) = fgPosting.Rows(icount)("COST_CENTRE")
                            .Rows(.Rows.Count - 1)(.Cols("A_CODE").Index) = fgPosting.Rows(icount)("A_CODE")
                            .Rows(.Rows.Count - 1)(.Cols("BOOK_TEXT").Index) = fgPosting.Rows(icount)("BOOK_TEXT")
                            ' AddBookText is called only while rows are being created, not on an
                            ' amount-only refresh.
                            AddBookText(.Rows(.Rows.Count - 1)(.Cols("BOOK_TEXT").Index), fgPostingRV)
                            ' On an amount-only refresh no row is added, and iRVLineCount, counted
                            ' up once for this row and once for the contra row, serves as the row
                            ' index instead.
                            iRVLineCount = .Rows.Count - 1
                        End If
                        If mblnVoucherGroupIsCReditNote Then
                            lCol = .Cols("CREDIT_NORMAL_AMOUNT").Index
                            lCol2 = .Cols("CREDIT_FINAL_AMOUNT").Index
                        Else
                            lCol = .Cols("DEBIT_NORMAL_AMOUNT").Index
                            lCol2 = .Cols("DEBIT_FINAL_AMOUNT").Index
                        End If
                        If mlLastAppliedOccurrences > 0 Then
                            ' Amount per occurrence is truncated to whole cents by integer
                            ' division; for example, an AMOUNT of 100 over 3 occurrences gives
                            ' 10000 \ 3 = 3333, which is 33.33.
                            .Rows(iRVLineCount)(lCol) = ((fgPosting.Rows(icount)("AMOUNT") * 100) \ mlLastAppliedOccurrences) / 100
                            ' The final occurrence absorbs the rounding remainder so the
                            ' occurrences add back to the full amount; continuing the example, 100
                            ' - 33.33 * 2 = 33.34.
                            .Rows(iRVLineCount)(lCol2) = (fgPosting.Rows(icount)("AMOUNT") - (.Rows(iRVLineCount)(lCol) * (mlLastAppliedOccurrences - 1)))
                            ' Home amounts are split only for foreign-currency invoices; in the
                            ' home currency they are zeroed, because the normal amounts already
                            ' are home amounts.
                            If Not modFMASalesInvCachedData.FMAHomeCompany(False)(0)("FMA_CO_CURRENCY").ToString.Equals(tjcboCurrency.SelectedValue) Then
                                .Rows(iRVLineCount)(.Cols("HOME_AMOUNT_NORMAL").Index) = ((fgPosting.Rows(icount)("HOME_AMOUNT_NET") * 100) \ mlLastAppliedOccurrences) / 100
                                .Rows(iRVLineCount)(.Cols("HOME_AMOUNT_FINAL").Index) = (fgPosting.Rows(icount)("HOME_AMOUNT_NET") - (.Rows(iRVLineCount)("HOME_AMOUNT_NORMAL") * (mlLastAppliedOccurrences - 1)))
                            Else
                                .Rows(iRVLineCount)(.Cols("HOME_AMOUNT_NORMAL").Index) = 0
                                .Rows(iRVLineCount)(.Cols("HOME_AMOUNT_FINAL").Index) = 0
                            End If
                        Else
                            .Rows(iRVLineCount)(lCol) = fgPosting.Rows(icount)("AMOUNT")
                            .Rows(iRVLineCount)(lCol2) = fgPosting.Rows(icount)("AMOUNT")
                            If Not modFMASalesInvCachedData.FMAHomeCompany(False)(0)("FMA_CO_CURRENCY").ToString.Equals(tjcboCurrency.SelectedValue) Then
                                .Rows(iRVLineCount)(.Cols("HOME_AMOUNT_NORMAL").Index) = fgPosting.Rows(icount)("HOME_AMOUNT_NET")
                                .Rows(iRVLineCount)(.Cols("HOME_AMOUNT_FINAL").Index) = fgPosting.Rows(icount)("HOME_AMOUNT_NET")
                            Else
                                .Rows(iRVLineCount)(.Cols("HOME_AMOUNT_NORMAL").Index) = 0
                                .Rows(iRVLineCount)(.Cols("HOME_AMOUNT_FINAL").Index) = 0
                            End If
                        End If
                        'add contra line:

                        'Add main row if necessary
                        iRVLineCount = iRVLineCount + 1
                        If ShowAllRows Then
                            .AddItem("0") 'Add an empty row
                            ' The contra row takes the main row's line number plus one, and shares
                            ' its group number and book text.
                            .Rows(.Rows.Count - 1)(.Cols("POSTING_GRID_LINE_NO").Index) = .Rows(.Rows.Count - 2)("POSTING_GRID_LINE_NO") + 1
                            .Rows(.Rows.Count - 1)(.Cols("RV_GROUP_NO").Index) = .Rows(.Rows.Count - 2)("RV_GROUP_NO")
                            .Rows(.Rows.Count - 1)(.Cols("RV_GROUP_LINE_NO").Index) = 2
                            .Rows(.Rows.Count - 1)(.Cols("BOOK_TEXT").Index) = .Rows(.Rows.Count - 2)("BOOK_TEXT")
                            Using dvRules As DataView = modFMASalesInvCachedData.InvRVRules(False)
                                ' Dots are stripped from the posting account so it matches the
                                ' rule's ACCOUNT column; a rule row must exist for the account,
                                ' because Item(0) is read without checking the count.
                                dvRules.RowFilter = "COMPANY = '" & FMACompany & "' AND VOUCHER_GROUP = '" & mstrVoucherGroup & "' AND ACCOUNT = '" & fgPosting.Rows(icount)("CONTRA_ACCOUNT").ToString.Replace(".", "") & "'"
                                ' If the rule has a blank contra account, the contra row is left
                                ' with no account or analysis codes and only gets amounts.
                                If CNullStr(dvRules.Item(0)("CONTRA_ACCOUNT")).Trim.Length > 0 Then
                                    Dim objAccount As New clsValidFMABookingCodes(FMACompany)
                                    If objAccount.ValidContraAccount(CNullStr(dvRules.Item(0)("CONTRA_ACCOUNT"))) And objAccount.ValidContraAccountCurrency(CNullStr(dvRules.Item(0)("CONTRA_ACCOUNT")), tjcboCurrency.SelectedValue) Then
                                        .Rows(.Rows.Count - 1)(.Cols("CONTRA_ACCOUNT").Index) = FormatAccount(dvRules.Item(0)("CONTRA_ACCOUNT"))
                                        ' Analysis codes start from the contra account's defaults;
                                        ' each one is then replaced by the rule's value only when
                                        ' the account does not fix that code and the rule's value
                                        ' is not blank.
                                        .Rows(.Rows.Count - 1)(.Cols("PROJECT").Index) = objAccount.ContraAccountDefaultACode(dvRules.Item(0)("CONTRA_ACCOUNT"), "PROJECT")
                                        .Rows(.Rows.Count - 1)(.Cols("COST_CENTRE").Index) = objAccount.ContraAccountDefaultACode(dvRules.Item(0)("CONTRA_ACCOUNT"), "COST_CENTRE")
                                        .Rows(.Rows.Count - 1)(.Cols("A_CODE").Index) = objAccount.ContraAccountDefaultACode(dvRules.Item(0)("CONTRA_ACCOUNT"), "A_CODE")
                                        If Not objAccount.ContraAccountIsACodeFixed(.Rows(.Rows.Count - 1)("CONTRA_ACCOUNT"), "PROJECT") And CNullStr(dvRules.Item(0)("PROJECT")).Trim.Length > 0 Then
                                            .Rows(.Rows.Count - 1)(.Cols("PROJECT").Index) = dvRules.Item(0)("PROJECT")
                                        End If
                                        If Not objAccount.ContraAccountIsACodeFixed(.Rows(.Rows.Count - 1)("CONTRA_ACCOUNT"), "COST_CENTRE") And CNullStr(dvRules.Item(0)("COST_CENTRE")).Trim.Length > 0 Then
                                            .Rows(.Rows.Count - 1)(.Cols("COST_CENTRE").Index) = dvRules.Item(0)("COST_CENTRE")
                                        End If
                                        If Not objAccount.ContraAccountIsACodeFixed(.Rows(.Rows.Count - 1)("CONTRA_ACCOUNT"), "A_CODE") And CNullStr(dvRules.Item(0)("A_CODE")).Trim.Length > 0 Then
                                            .Rows(.Rows.Count - 1)(.Cols("A_CODE").Index) = dvRules.Item(0)("A_CODE")

                                        End If
                                    Else
                                        ' A contra account that fails either the account check or
                                        ' the currency check is replaced by the rule's own
                                        ' ACCOUNT, which is the posting line's account.
                                        .Rows(.Rows.Count - 1)(.Cols("CONTRA_ACCOUNT").Index) = FormatAccount(dvRules.Item(0)("ACCOUNT"))
                                    End If
                                End If
                            End Using
                            iRVLineCount = .Rows.Count - 1
                        End If
                        If mblnVoucherGroupIsCReditNote Then
                            ' The contra row mirrors the main row's amounts on the opposite side,
                            ' so each pair balances for both the normal and the final occurrence.
                            .Rows(iRVLineCount)(.Cols("DEBIT_NORMAL_AMOUNT").Index) = .Rows(iRVLineCount - 1)("CREDIT_NORMAL_AMOUNT")
                            .Rows(iRVLineCount)(.Cols("DEBIT_FINAL_AMOUNT").Index) = .Rows(iRVLineCount - 1)("CREDIT_FINAL_AMOUNT")
                        Else
                            .Rows(iRVLineCount)(.Cols("CREDIT_NORMAL_AMOUNT").Index) = .Rows(iRVLineCount - 1)("DEBIT_NORMAL_AMOUNT")
                            .Rows(iRVLineCount)(.Cols("CREDIT_FINAL_AMOUNT").Index) = .Rows(iRVLineCount - 1)("DEBIT_FINAL_AMOUNT")
                        End If

                        ' Home amounts are copied unchanged, because the sign is carried by the
                        ' debit/credit column, not by the home columns.
                        .Rows(iRVLineCount)(.Cols("HOME_AMOUNT_NORMAL").Index) = .Rows(iRVLineCount - 1)("HOME_AMOUNT_NORMAL")
                        .Rows(iRVLineCount)(.Cols("HOME_AMOUNT_FINAL").Index) = .Rows(iRVLineCount - 1)("HOME_AMOUNT_FINAL")

                    End If

                Next
            Finally
                If dvInvRVRules IsNot Nothing Then dvInvRVRules.Dispose()
            End Try
            ' The cursor is put on row 2 and editing is switched on only when there are more than
            ' two rows.
            If .Rows.Count > 2 Then
                .Row = 2
                .AllowEditing = True
            End If
        End With
        ShowHideRelevantColumnsRV()
        ' Cleared after the rebuild, so a later call with edited accounts keeps the rows instead
        ' of recreating them.
        mblnPostingsRVModified = False
        EnablePostingsRVControls()
        mblnAutoChangingRVGridCell = False
    End Sub

    Private Sub ShowHideRelevantColumnsRV()
        Dim icount As Integer
        Dim blnShowAcode As Boolean
        With fgPostingRV
            ' The A_CODE column is shown if any row's contra account has analysis rule "A",
            ' compared without regard to case; rows with a blank contra account are skipped, and
            ' an empty grid hides the column.
            For icount = .Rows.Fixed To .Rows.Count - 1
                If CNullStr(.Rows(icount)("CONTRA_ACCOUNT")).Trim.Length Then
                    Dim objAccount As New clsValidFMABookingCodes(FMACompany)
                    If objAccount.FMAAnalysisRule(.Rows(icount)("CONTRA_ACCOUNT")).ToUpper.Equals("A") Then
                        blnShowAcode = True
                    End If
                End If
            Next
            .Cols(.Cols("A_CODE").Index).Visible = blnShowAcode
        End With
    End Sub

    Private Function VoucherNoIsEditable(VoucherGroup As String) As Boolean
        ' ToTable makes a separate copy, so the RowFilter set here does not change the cached
        ' voucher-types view.
        Using dvVoucherGroup As DataView = modFMASalesInvCachedData.VoucherTypesDataView(False).ToTable.DefaultView
            dvVoucherGroup.RowFilter = "T71_VOUCHER_GROUP = '" & VoucherGroup & "'"
            If dvVoucherGroup.Count > 0 Then
                Dim strControlI As String = dvVoucherGroup(0)("Voucher_Control").ToString
                ' Editable only when the control value is not blank and has no lowercase letters;
                ' for example "R" gives True and "r" gives False, and an unknown voucher group
                ' also gives False.
                If strControlI.Trim.Length > 0 AndAlso strControlI.ToUpper.Equals(strControlI) Then
                    Return True
                Else
                    Return False
                End If
            End If
        End Using
        Return False
    End Function

    Public Function VoucherNumberValid(VoucherGroup As String, VoucherNumber As Integer) As Boolean
        Using dvVoucherGroup As DataView = modFMASalesInvCachedData.VoucherTypesDataView(False).ToTable.DefaultView
            dvVoucherGroup.RowFilter = "T71_VOUCHER_GROUP = '" & VoucherGroup & "'"
            If dvVoucherGroup.Count > 0 Then
                Dim strControlI As String = dvVoucherGroup(0)("VOUCHER_CONTROL").ToString
                ' Range checks apply only when the control value is exactly "R"; an unknown group
                ' or any other control value lets the number pass as valid.
                If strControlI.Equals("R") Then
                    Using dvNoControl As DataView = modFMASalesInvCachedData.VoucherNoControlDataView(False).ToTable.DefaultView
                        dvNoControl.RowFilter = "T72_KEY = '" & VoucherGroup & "'"
                        ' Under "R" control a row in the number-control table must exist for the
                        ' group; the number must lie within T72_VNC and T72_HIGHEST inclusive, so
                        ' with a range of 1000 to 1999, 2000 fails and 1999 passes.
                        If Not IsNumericTJ(VoucherNumber) OrElse VoucherNumber < CInt(dvNoControl.Item(0)("T72_VNC")) OrElse VoucherNumber > CInt(dvNoControl.Item(0)("T72_HIGHEST")) Then
                            Return False
                        End If
                    End Using
                End If
            End If
        End Using
        Return True
    End Function

End Class
