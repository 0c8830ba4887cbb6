Imports C1.Win.C1FlexGrid

Partial Public Class ucDbtrRmdrSelection
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Shared by Include and Exclude, with the sender's Name choosing the direction. The first pass
    ''' builds one SQL batch that sets REM_SELECT for each selected row and flips the row's
    ''' ACCOUNT_EXCLUDED flag. After the batch is sent, a second pass clears the selection and
    ''' resets or recalculates each row's ITEMS and TOTAL. Finally the row styling and the preview
    ''' button are refreshed.
    ''' </summary>
    Private Sub btnExclude_Click(sender As System.Object, e As System.EventArgs) Handles btnInclude.Click, btnExclude.Click
        Dim strSQL As String = ""
        Dim intRow As Integer

        With fgData
            ' Painting is suspended while many cells change and is only switched back on near the
            ' end of this handler.
            .Redraw = False

            For intRow = .Rows.Fixed To .Rows.Count - 1
                If .Rows(intRow).Selected Then
                    ' Rows whose ACCOUNT_EXCLUDED is 2 or more get no UPDATE and keep their flag.
                    ' Only the 0 (included) and 1 (excluded) states are toggled here.
                    If .Rows(intRow)("ACCOUNT_EXCLUDED") < 2 Then
                        strSQL = strSQL & "UPDATE EUROBS.ESPG04D SET REM_SELECT = "
                        ' Exclude writes REM_SELECT 'A' with flag 1, and Include writes 'Y' with
                        ' flag 0.
                        If sender.name = "btnExclude" Then
                            .Rows(intRow)("ACCOUNT_EXCLUDED") = 1
                            strSQL = strSQL & "'A'"
                        Else
                            .Rows(intRow)("ACCOUNT_EXCLUDED") = 0
                            strSQL = strSQL & "'Y'"
                        End If

                        ' The account is matched on the key: characters 1 to 3 of G04_DBKEY hold
                        ' the company and characters 4 to 10 hold the account number. For example,
                        ' company ABC and account 1234567 give SUBSTR(G04_DBKEY,1,3)='ABC' AND
                        ' SUBSTR(G04_DBKEY,4,7)='1234567'. Single quotes are doubled so the values
                        ' sit inside SQL literals. The trailing semicolon lets statements be
                        ' concatenated.
                        strSQL = strSQL & " WHERE SUBSTR(G04_DBKEY,1,3) = '" & Replace(FMACompany, "'", "''") & "' AND SUBSTR(G04_DBKEY,4,7) = '" & .Rows(intRow)("ACCOUNT_NUMBER").ToString.Replace("'", "''") & "' AND CURRENCY_CODE = '" & .Rows(intRow)("CURRENCY_CODE").ToString.Replace("'", "''") & "';"
                    End If
                End If
            Next intRow
        End With

        ' Lets pending window messages run before the database call.
        Application.DoEvents()

        ' When no selected row qualified, no statement was built and nothing is sent.
        If strSQL.Length > 0 Then
            ' Wraps every statement in one BEGIN ... END block so a single UpdateSQL call runs
            ' them all. For example, two rows give "BEGIN UPDATE ...;UPDATE ...; END;".
            strSQL = "BEGIN " & strSQL & " END;"
            UpdateSQL(strSQL)
        End If

        With fgData
            ' The second pass runs only after the UPDATE batch has been sent, so an Include
            ' recalculation queries the database after REM_SELECT has changed.
            For intRow = .Rows.Fixed To .Rows.Count - 1
                If .Rows(intRow).Selected Then
                    ' Deselecting marks the row as done. Because the scan restarts near the top
                    ' after every handled row, this is what lets the loop finish, each selected
                    ' row being handled once.
                    .Rows(intRow).Selected = False

                    ' Exclude zeroes both totals of rows whose flag it toggled. Whichever column
                    ' the grid is sorted on is written last.
                    If sender.name = "btnExclude" Then
                        ' EXCLUDE selected transactions - clear totals to zero
                        If .Rows(intRow)("ACCOUNT_EXCLUDED") >= 2 Then
                            ' Flag 2 or more was not updated, so its totals stay as they are.
                        ElseIf fgData.SortColumn IsNot Nothing AndAlso fgData.SortColumn.Name.Equals("TOTAL") Then
                            ' Sorted on TOTAL, so ITEMS is set first and the sort column TOTAL
                            ' last.
                            .Rows(intRow)("ITEMS") = 0
                            .Rows(intRow)("TOTAL") = 0
                        Else
                            ' Not sorted on TOTAL, so TOTAL is set first and ITEMS last.
                            .Rows(intRow)("TOTAL") = 0
                            .Rows(intRow)("ITEMS") = 0
                        End If
                    Else
                        ' INCLUDE selected transactions - reset totals
                        ' Can't return to, or include, transactions which
                        ' have fallen outside the search criteria.
                        ' e.g. Written off
                        Dim tblTotals As DataView = GetView(SQLSpecificDB("SELECT CASE WHEN MAX(CURRENCY_SYMBOL) IS NULL THEN NULL ELSE SUM(AMOUNT_SELECTED) END AS TOTAL, CASE WHEN MAX(CURRENCY_SYMBOL) IS NULL THEN NULL ELSE SUM(ITEM_SELECTED) END AS ITEMS FROM (" & mstrSQL_G04 & ") g04 WHERE ACCOUNT_NUMBER='" & .Rows(intRow)("ACCOUNT_NUMBER").ToString.Trim.Replace("'", "''") & "' AND CURRENCY_SYMBOL='" & .Rows(intRow)("CURRENCY_SYMBOL").ToString.Trim.Replace("'", "''") & "'"), False)

                        ' The totals query sums AMOUNT_SELECTED and ITEM_SELECTED over mstrSQL_G04
                        ' for this row's account number and currency symbol. An aggregate with no
                        ' GROUP BY always returns exactly one row, so tblTotals(0) exists. When
                        ' nothing matches, MAX(CURRENCY_SYMBOL) is NULL and both values come back
                        ' NULL rather than 0. As with Exclude, the sort column is written last.
                        If fgData.SortColumn IsNot Nothing AndAlso fgData.SortColumn.Name.Equals("TOTAL") Then
                            .Rows(intRow)("ITEMS") = tblTotals(0)("ITEMS")
                            .Rows(intRow)("TOTAL") = tblTotals(0)("TOTAL")
                        Else
                            .Rows(intRow)("TOTAL") = tblTotals(0)("TOTAL")
                            .Rows(intRow)("ITEMS") = tblTotals(0)("ITEMS")
                        End If
                    End If

                    ' Restarts the scan. The Next then continues from the row after the fixed
                    ' rows, and already-handled rows are skipped because they are no longer
                    ' selected.
                    intRow = .Rows.Fixed
                End If
            Next intRow
        End With

        ' Called once after all flags and totals have changed, not once per row.
        CustomizeGridRows()

        ' The selection was cleared, so preview stays off until AfterRowColChange finds an Include
        ' row with items.
        btnPreviewLetters.Enabled = False

        Application.DoEvents()

        ' Painting resumes only here, after every row has been updated.
        fgData.Redraw = True
        fgData.Focus()

        ' Only Include shows this message, since the reselected items come from the current search
        ' query and may differ from before.
        If sender.name = "btnInclude" Then MsgBoxTJ(LGS("msgItemsForAccountReselected", "The items for each account have been reselected.", TextSuffixes.tsNone, "", "", False, False, Nothing), MessageBoxButtons.OK, MessageBoxIcon.Warning, "", 0, "", Nothing, CType(-1, MessageBoxDefaultButton))

    End Sub

    ''' <summary>
    ''' If the letter grid panel is showing, the parent is told via EscapeClicked. Otherwise the
    ''' control goes back to the letters list under a wait cursor.
    ''' </summary>
    Private Sub btnEscape_Click(sender As System.Object, e As System.EventArgs) Handles btnEscape.Click
        If pnlGridLetters.Visible Then
            RaiseEvent EscapeClicked()
        Else
            Me.Cursor = Cursors.WaitCursor
            RefreshLetters(False)
        End If
    End Sub

    Private Sub btnFMASearch_Click(sender As System.Object, e As System.EventArgs) Handles btnZENVIVIASearch.Click
        ' One search window is created and reused. It is rebuilt only if it was never made or has
        ' been disposed, and is set up for multi-select debtor sub-ledger search in the current
        ' company.
        If FMASearch Is Nothing OrElse FMASearch.IsDisposed Then
            FMASearch = New frmFMASearch
            FMASearch.Company = FMACompany
            FMASearch.SearchMode = SearchModes.SEARCH_MODE_SELECT
            FMASearch.SearchType = SearchTypes.SEARCH_TYPE_SUBLEDGER_DEBTORS
            FMASearch.MultiSelect = True
        End If

        ' An already visible search window is focused instead of being shown again.
        If FMASearch.IsHandleCreated And FMASearch.Visible Then
            FMASearch.Focus()
        Else
            FMASearch.Show(Me)
        End If
    End Sub

    Private Sub FMASearch_ReturnField(value As String) Handles FMASearch.ReturnField
        ' Take returned value and select the account.
        SelectAccount(value)
    End Sub

    Friend Sub FormClosed()


    End Sub

    Private mstrDebtors As String = ""
    Private mstrAccounts As String = ""
    ''' <summary>
    ''' Query text used as a subquery when Include recalculates an account's totals.
    ''' </summary>
    Private mstrSQL_G04 As String = ""
    Private mintLetterId As Integer = 0
    Private mblnInProgress As Boolean = False
    Private mstrLetterName As String = ""
    Private mstrSelectedAccount As String = ""
    Private mblnFilteringDropDowns As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Captions come from LGS with an English fallback. The layout then fixes panel and grid
    ''' bounds, drawing 1-pixel border lines along the grid edges.
    ''' </summary>
    Private Sub ucDbtrRmdrSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = GetFormCaption(LGS("litReminderLetters", "Reminder Letters", TextSuffixes.tsNone, "", "", False, False, Nothing), LGS("litRemindersSelection", "Reminders Selection", TextSuffixes.tsNone, "", "", False, False, Nothing), "")

        btnExclude.Text = LGS("cmdExclude", "&Exclude", TextSuffixes.tsNone, "", "", False, False, Nothing)
        btnInclude.Text = LGS("cmdInclude", "&Include", TextSuffixes.tsNone, "", "", False, False, Nothing)
        btnUseThisTemplate.Text = LGS("cmdUseThisTemplate", "Use this template", TextSuffixes.tsNone, "", "", False, False, Nothing)
        btnExport.Text = LGS("cmdExport", "Export", TextSuffixes.tsNone, "", "", False, False, Nothing)
        ' vbCrLf is passed along with the %1 placeholder in the default text, so these captions
        ' can break over two lines.
        btnProduce.Text = LGS("cmdCreateDocuments", "Create%1Documents", TextSuffixes.tsNone, vbCrLf, "", False, False, Nothing)
        btnPreviewTemplate.Text = LGS("cmdPreviewTemplate", "Preview%1Template", TextSuffixes.tsNone, vbCrLf, "", False, False, Nothing)
        btnSelectItems.Text = LGS("cmdSelectItems", "Select Items", TextSuffixes.tsNone, "", "", False, False, Nothing)
        btnAbort.Text = LGS("cmdAbort", "Abort", TextSuffixes.tsNone, "", "", False, False, Nothing)
        btnBackToLetters.Text = LGS("cmdBack", "Back", TextSuffixes.tsNone, "", "", False, False, Nothing)
        ' Uses the same text key as the Preview Template button, so both show the same caption.
        btnPreviewLetters.Text = LGS("cmdPreviewTemplate", "Preview%1Template", TextSuffixes.tsNone, vbCrLf, "", False, False, Nothing)
        btnAddAccount.Text = LGS("cmdAddAccount", "Add Account", TextSuffixes.tsNone, "", "", False, False, Nothing)
        btnRemoveAccount.Text = LGS("cmdRemoveAccount", "Remove Account", TextSuffixes.tsNone, "", "", False, False, Nothing)

        rbtnSearchNow.Text = LGS("litSelectAccounts", "Select accounts which have", TextSuffixes.tsColon, "", "", False, False, Nothing)
        rbtnZENVIVIASearch.Text = LGS("litSelectIndividualAccounts", "Select individual accounts", TextSuffixes.tsColon, "", "", False, False, Nothing)

        lblLedger.Text = LGS("litLedger", "Ledger", TextSuffixes.tsColon, "", "", False, False, Nothing)
        lblCreditType.Text = LGS("litCreditType", "Credit Type", TextSuffixes.tsColon, "", "", False, False, Nothing)
        lblReportingCode.Text = LGS("litReportingCode", "Reporting Code", TextSuffixes.tsColon, "", "", False, False, Nothing)
        lblAdminCode.Text = LGS("litAdminCode", "Admin Code", TextSuffixes.tsColon, "", "", False, False, Nothing)
        lblSelectorA.Text = LGS("litSelectorA", "Selector A", TextSuffixes.tsColon, "", "", False, False, Nothing)
        lblSelectorB.Text = LGS("litSelectorB", "Selector B", TextSuffixes.tsColon, "", "", False, False, Nothing)
        lblLanguage.Text = LGS("litLanguageCode", "Language Code", TextSuffixes.tsColon, "", "", False, False, Nothing)
        btnZENVIVIASearch.Text = LGS("cmdSearchFMA", "FMA Search", TextSuffixes.tsNone, "", "", False, False, Nothing)
        lblSelectItems.Text = LGS("litSelectItems", "Select items which are", TextSuffixes.tsColon, "", "", False, False, Nothing)
        chkFromDate.Text = LGS("litVoucherDateFrom", "From Voucher Date", TextSuffixes.tsNone, "", "", False, False, Nothing)
        chkUptoDate.Text = LGS("litVoucherDateUpto", "Up to Voucher Date", TextSuffixes.tsNone, "", "", False, False, Nothing)
        lblOverdueDays.Text = LGS("litOverdueDays", "Overdue days >", TextSuffixes.tsNone, "", "", False, False, Nothing)
        lblPrevReminder.Text = LGS("litPreviousReminderNo", "Previous Reminder No", TextSuffixes.tsColon, "", "", False, False, Nothing)
        lblReminderDays.Text = LGS("litDaysSinceReminder", "Days since reminder >", TextSuffixes.tsNone, "", "", False, False, Nothing)
        lblAdditionalDate.Text = LGS("litAdditionalDate", "Additional Date", TextSuffixes.tsNone, "", "", False, False, Nothing)
        lblAccountFilters.Text = LGS("litAccountFilters", "Account Filters", TextSuffixes.tsNone, "", "", False, False, Nothing)
        lblItemFilters.Text = LGS("litItemFilters", "Item Filters", TextSuffixes.tsNone, "", "", False, False, Nothing)
        lblSelectedAccounts.Text = LGS("litSelectedAccounts", "Selected Accounts", TextSuffixes.tsNone, "", "", False, False, Nothing)

        ' LETTER GRID TOP LEFT
        pnlGridLetters.SetBounds(0, 10, Me.Width, Me.Height)
        With fgLetters
            ' The letters grid stops 10 px short of pnlGridButtons3 and is 20 px shorter than its
            ' panel.
            .SetBounds(.Left, .Top, pnlGridButtons3.Left - 10, pnlGridLetters.Height - 20)
            tjlnLettersGridTop.SetBounds(tjlnLettersGridTop.Left, .Top - 1, .Width, 1)
            tjlnLettersGridRight.SetBounds(.Left + .Width, .Top - 1, 1, Me.Height + 1)
        End With

        ' LETTER GRID BOTTOM RIGHT
        With pnlGridButtons2
            ' Anchors pnlGridButtons2 to the bottom-right corner of pnlGridContain.
            .SetBounds(pnlGridContain.Width - .Width, pnlGridContain.Height - .Height, .Width, .Height)
        End With

        ' SELECTED ACCOUNTS
        With pnlSelectedAccounts
            ' Takes exactly the filters panel's place, since the two radio buttons show one panel
            ' or the other.
            .SetBounds(pnlSearchAccountFilters.Left, pnlSearchAccountFilters.Top, pnlSearchAccountFilters.Width, pnlSearchAccountFilters.Height)
            ' The Remove button sits in the bottom-right corner with a 2 px right margin.
            btnRemoveAccount.SetBounds(.Width - btnRemoveAccount.Width - 2, .Height - btnRemoveAccount.Height, btnRemoveAccount.Width, btnRemoveAccount.Height)
            ' The grid extends to the button's right edge and ends 5 px above it.
            fgSelectedAccounts.SetBounds(fgSelectedAccounts.Left, fgSelectedAccounts.Top, btnRemoveAccount.Left + btnRemoveAccount.Width - fgSelectedAccounts.Left, btnRemoveAccount.Top - fgSelectedAccounts.Top - 5)
            tjlnFilterAccountGridRight.SetBounds(fgSelectedAccounts.Width + 1, fgSelectedAccounts.Top - 1, 1, fgSelectedAccounts.Height + 2)
            tjlnFilterAccountGrid.SetBounds(fgSelectedAccounts.Left, fgSelectedAccounts.Top - 1, fgSelectedAccounts.Width, 1)
            tjlnFilterAccountGridLeft.SetBounds(0, fgSelectedAccounts.Top - 1, 1, fgSelectedAccounts.Height + 2)
            tjlnFilterAccountGridBase.SetBounds(fgSelectedAccounts.Left, fgSelectedAccounts.Top + fgSelectedAccounts.Height + 1, fgSelectedAccounts.Width, 1)
        End With

    End Sub

    Private Sub Me_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        With pnlButtons
            ' Keeps the buttons panel 10 px from the right edge, leaving its top unchanged.
            .SetBounds(Me.Width - .Width - 10, .Top, .Width, .Height)
        End With
    End Sub

    Private Sub AutoSetFocus()
        ' Focus goes to the grid if visible, otherwise to the ledger list, otherwise nowhere.
        If fgData.Visible Then
            fgData.Focus()
        ElseIf c1cboLedger.Visible Then
            c1cboLedger.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Switching to filter search forgets the individually chosen accounts and closes any open
    ''' search window.
    ''' </summary>
    Private Sub rbtnSearchNow_Click(sender As System.Object, e As System.EventArgs) Handles rbtnSearchNow.Click
        ' Hide accounts list.
        mstrAccounts = ""

        pnlSearchAccountFilters.Visible = True
        pnlSelectedAccounts.Visible = False

        If FMASearch IsNot Nothing Then FMASearch.Close()
    End Sub

    Private Sub rbtnFMASearch_Click(sender As System.Object, e As System.EventArgs) Handles rbtnZENVIVIASearch.Click
        ' All seven account-filter drop-downs are cleared before the filters panel is hidden.
        ClearDDGroup("c1cboLedger")
        ClearDDGroup("c1cboCreditType")
        ClearDDGroup("c1cboReporting")
        ClearDDGroup("c1cboAdminCode")
        ClearDDGroup("c1cboSelectorA")
        ClearDDGroup("c1cboSelectorB")
        ClearDDGroup("c1cboLanguage")

        pnlSearchAccountFilters.Visible = False
        pnlSelectedAccounts.Visible = True

    End Sub

    ''' <summary>
    ''' Ticking enables the date editor and seeds it with the current date and time. Unticking
    ''' disables it and stores DBNull.
    ''' </summary>
    Private Sub chkFromDate_Click(sender As System.Object, e As System.EventArgs) Handles chkFromDate.Click
        With c1deFromDate
            .Enabled = chkFromDate.Checked
            .ReadOnly = Not (chkFromDate.Checked)
            If chkFromDate.Checked Then
                .Value = Now()
            Else
                .Value = DBNull.Value
            End If
        End With
    End Sub

    Private Sub chkUptoDate_Click(sender As System.Object, e As System.EventArgs) Handles chkUptoDate.Click
        With c1deUptoDate
            .Enabled = chkUptoDate.Checked
            .ReadOnly = Not (chkUptoDate.Checked)
            If chkUptoDate.Checked Then
                .Value = Now()
            Else
                .Value = DBNull.Value
            End If
        End With
    End Sub

    ''' <summary>
    ''' Preview is enabled only for a valid range whose row style is named "Include" and whose ITEMS
    ''' is non-null and above zero. For example, ITEMS 3 enables it, while ITEMS NULL, as left when
    ''' Include finds no items, disables it. AndAlso stops before the &gt; 0 test on a null.
    ''' </summary>
    Private Sub fgData_AfterRowColChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles fgData.AfterRowColChange
        ' A letter will be produced for all accounts with items for box,
        ' unless box state is Exclude or Unticked.

        If e.NewRange.IsValid Then
            ' A row with no custom style cannot be read by name, so preview is turned off and the
            ' handler exits early.
            If e.NewRange.Style Is Nothing Then btnPreviewLetters.Enabled = False : Exit Sub
            btnPreviewLetters.Enabled = Not IsDBNull(fgData.Item(e.NewRange.TopRow, fgData.Cols("ITEMS").Index)) AndAlso e.NewRange.Style.Name = "Include" AndAlso fgData.Item(e.NewRange.TopRow, fgData.Cols("ITEMS").Index) > 0
        Else
            btnPreviewLetters.Enabled = False
        End If
    End Sub

    Private Sub fgData_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles fgData.MouseMove
        With fgData
            ' The double-click flag is set once the pointer is over a data cell past column 0, and
            ' this handler never clears it.
            If .MouseRow >= .Rows.Fixed And .MouseCol > 0 Then
                mblnAllowDoubleClick = True
            End If
        End With
    End Sub

    Private Sub fgData_DoubleClick(sender As Object, e As System.EventArgs) Handles fgData.DoubleClick
        With fgData
            ' Opens the pending list for the current row (.Row), not the row under the mouse, and
            ' only when the pointer is over a data cell.
            If .MouseRow >= .Rows.Fixed And .MouseCol > 0 Then
                If mblnAllowDoubleClick Then ShowPendingList(.Row)
            End If
        End With
    End Sub

End Class
