Partial Public Class ucDbtrRmdrSelection
    Inherits System.Windows.Forms.UserControl

	'Accounts selected by the Searchfilters

	''' <summary>
	''' Enter opens the pending-items window for the grid's current row, and Delete hands off to
	''' RemoveAccounts; other keys are ignored here.
	''' </summary>
	Private Sub fgData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fgData.KeyDown

		With Me.fgData
			If e.KeyData = Keys.Enter Then
				ShowPendingList(.Row)
			End If

			If e.KeyData = Keys.Delete Then
				RemoveAccounts()
			End If
		End With
	End Sub

	''' <summary>
	''' Only data rows (from Rows.Fixed to the last row) whose ACCOUNT_EXCLUDED is not 2 open a
	''' window; header rows and out-of-range indexes do nothing. The single RemPending window is
	''' reused across calls and is created again only when missing or disposed.
	''' </summary>
	Private Sub ShowPendingList(Row As Integer)

		With Me.fgData
            ' ACCOUNT_EXCLUDED is read as a number: 2 blocks the window here, and 1 opens it
            ' marked as excluded further down.
            If Row >= .Rows.Fixed AndAlso Row <= .Rows.Count - 1 AndAlso Not (.Rows(Row).Item("ACCOUNT_EXCLUDED") = 2) Then

				If Me.RemPending Is Nothing OrElse Me.RemPending.IsDisposed Then
					Me.RemPending = New frmDebtorRemindersPending
				End If

				Me.RemPending.AccessibleDescription = ParentForm.AccessibleDescription
				Me.RemPending.Text = ParentForm.Text

                SetFormCaptionsTJ5(
                        Me.RemPending,
                        Me.RemPending.UcTJContlsFormHeader,
                        LGS("litReminderLetters", "Reminder Letters"),
                        LGS("litRemindersPendingList", "Reminders Pending List") & " - " & LGS("litAccount", "Account") & " " & .Rows(Row).Item("ACCOUNT_NO").ToString.Trim & " " & .Rows(Row).Item("ACCOUNT_NAME").ToString.Trim,
                        Me.FMACompany
                        )


                With Me.RemPending
                    SetStatusStripFMA(.stsInfo, DirectCast(Me.ParentForm, LanriTra.frmDebtorRemindersSelection).FMAMenuNumber, 1)
                End With

                ' The total goes into the window's sub-message as the currency symbol plus the
                ' amount in "##,##0.00" format, e.g. symbol "€" and 1234.5 give "Total €
                ' 1,234.50". A non-numeric TOTAL blanks the sub-message instead.
                If IsNumericTJ(.Rows(Row).Item("TOTAL")) Then
                    Me.RemPending.UcDbtrRmdrOpenItems_StatusInfo(Nothing, LGS("litTotalFormHeading", "Total") & " " & _
                    .Rows(Row).Item("CURRENCY_SYMBOL").ToString.Trim & " " & Format(CDec(.Rows(Row).Item("TOTAL")), "##,##0.00"))
                Else
                    'clear submessage
                    Me.RemPending.UcDbtrRmdrOpenItems_StatusInfo(Nothing, "")
                End If
                ' AccountExcluded is True when the flag is 1, and False otherwise, as the window is reused.
                If .Rows(Row).Item("ACCOUNT_EXCLUDED") = 1 Then
                    Me.RemPending.AccountExcluded = True
                Else
                    Me.RemPending.AccountExcluded = False
                End If
                ' AccountNo and Currency together identify the grid row that PendingTotalChanged
                ' later writes back to.
                Me.RemPending.AccountNo = .Rows(Row).Item("ACCOUNT_NUMBER").ToString.Trim()
                Me.RemPending.Currency = .Rows(Row).Item("CURRENCY_SYMBOL").ToString.Trim()

                'event handler to update RmdrNoAvailable Total if user has changed RmdrList total
                AddHandler Me.RemPending.TotalChanged, AddressOf PendingTotalChanged

                ' The window is shown or focused only when RefreshData with the shared query
                ' returns True. An already visible window just takes focus; otherwise it opens
                ' owned by this control.
                If Me.RemPending.RefreshData(Me.mstrSQL_G04) Then
                    If Me.RemPending.IsHandleCreated And Me.RemPending.Visible Then
                        Me.RemPending.Focus()
                    Else
                        Me.RemPending.Show(Me)
                    End If
                End If
            End If
        End With
    End Sub

    'handle changes in Rmdr List
    Private Sub PendingTotalChanged(Total As Decimal, Items As Integer)
		Dim lngPendingTotal As Integer
		Dim lngRmdrListTotal As Integer

		With Me.fgData
            ' Matches AccountNo against ACCOUNT_NUMBER as a full, case-insensitive match. The loop
            ' then skips matches whose CURRENCY_SYMBOL differs from the window's currency, because
            ' the same account can appear on several rows, one per currency. A result below
            ' Rows.Fixed means no matching row, and nothing is written.
            Dim i As Integer = .FindRow(Me.RemPending.AccountNo, .Rows.Fixed, .Cols("ACCOUNT_NUMBER").Index, False, True, True)

            While Not (i < .Rows.Fixed OrElse .Rows(i).Item("CURRENCY_SYMBOL").ToString.Trim = Me.RemPending.Currency)
                i = .FindRow(Me.RemPending.AccountNo, i + 1, .Cols("ACCOUNT_NUMBER").Index, False, True, True)
            End While

            If i >= .Rows.Fixed Then
                ' When the grid is sorted on TOTAL, ITEMS is written first and TOTAL last. This
                ' way, if the new TOTAL moves the row, ITEMS has already gone into the row found
                ' at index i.
                If Not Me.fgData.SortColumn Is Nothing AndAlso Me.fgData.SortColumn.Name.Equals("TOTAL") Then
                    .Rows(i).Item("ITEMS") = Items
                    .Rows(i).Item("TOTAL") = Total
                Else
                    .Rows(i).Item("TOTAL") = Total
                    .Rows(i).Item("ITEMS") = Items
                End If
            End If

            ' The preview button follows only the item count just reported for this one account,
            ' not the whole list.
            Me.btnPreviewLetters.Enabled = Items > 0

            CustomizeGridRows()

            lngRmdrListTotal = .Rows.Count - .Rows.Fixed
            lngPendingTotal = 0
            lngRmdrListTotal = 0

            ' A row is counted only when it is not excluded (flag 0) and its TOTAL is at least
            ' 0.01.
            For i = .Rows.Fixed To .Rows.Count - 1
                If Not (.Rows(i).Item("ACCOUNT_EXCLUDED") > 0 Or .Rows(i).Item("TOTAL") < 0.01) Then
                    lngPendingTotal += .Rows(i).Item("ITEMS")
                    lngRmdrListTotal = lngRmdrListTotal + 1
                End If
            Next

        End With

    End Sub



    ''' <summary>
    ''' Builds a title block of export rows, then exports a pending grid filled from the shared
    ''' query together with the accounts collected below. Row 0 holds the title and row 1 stays
    ''' blank, which is why lngSelList starts at 2.
    ''' </summary>
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Dim dtmCreated As Date
        Dim strSelOptions As String

        Dim lngSelList As Integer
        Dim lngSelListCount As Integer

        Dim arrExportRange(,) As String
        Dim lngSelPendingList As Integer

        Dim strPendingList As String
        Dim strPendingListTitle As String
        Dim blnIsDecimal As Boolean
        Dim lngLoop As Integer
        Dim lngLength As Integer

        ' lngSelListCount is the upper bound of the title array. It grows by 3 for each block of
        ' heading, text and blank row, or by 2 for a block with no heading.
        lngSelList = 2
        lngSelListCount = 2

        strSelOptions = ""

        'get select options from either search now or from ZENVIVIA query
        If rbtnSearchNow.Checked Then
            If Not IsDBNull(c1cboLedger.SelectedValue) Then strSelOptions &= lblLedger.Text & " " & ControlGroupSummary("c1cboLedger")
            If Not IsDBNull(c1cboCreditType.SelectedValue) Then
                If strSelOptions.Length > 0 Then strSelOptions &= ", "
                strSelOptions &= lblCreditType.Text & " " & ControlGroupSummary("c1cboCreditType")
            End If
            If Not IsDBNull(c1cboReporting.SelectedValue) Then
                If strSelOptions.Length > 0 Then strSelOptions &= ", "
                strSelOptions &= lblReportingCode.Text & " " & ControlGroupSummary("c1cboReporting")
            End If
            If Not IsDBNull(c1cboAdminCode.SelectedValue) Then
                If strSelOptions.Length > 0 Then strSelOptions &= ", "
                strSelOptions &= lblAdminCode.Text & " " & ControlGroupSummary("c1cboAdminCode")
            End If
            If Not IsDBNull(c1cboSelectorA.SelectedValue) Then
                If strSelOptions.Length > 0 Then strSelOptions &= ", "
                strSelOptions &= lblSelectorA.Text & " " & ControlGroupSummary("c1cboSelectorA")
            End If
            If Not IsDBNull(c1cboSelectorB.SelectedValue) Then
                If strSelOptions.Length > 0 Then strSelOptions &= ", "
                strSelOptions &= lblSelectorB.Text & " " & ControlGroupSummary("c1cboSelectorB")
            End If
            If Not IsDBNull(c1cboLanguage.SelectedValue) Then
                If strSelOptions.Length > 0 Then strSelOptions &= ", "
                strSelOptions &= lblLanguage.Text & " " & ControlGroupSummary("c1cboLanguage")
            End If

            If strSelOptions.Length > 0 Then lngSelListCount = lngSelListCount + 3
        Else
            ' Copies mstrAccounts character by character and inserts "." after the first character
            ' of each run that IsNumericTJ accepts. For example, "K12 M3" becomes "K1.2 M3.".
            blnIsDecimal = True
            lngLength = mstrAccounts.Length
            For lngLoop = 1 To lngLength
                strSelOptions &= Mid(mstrAccounts, lngLoop, 1)
                If IsNumericTJ(Mid(mstrAccounts, lngLoop, 1)) Then
                    If blnIsDecimal Then
                        blnIsDecimal = False
                        strSelOptions = strSelOptions & "."
                    End If
                Else
                    blnIsDecimal = True
                End If
            Next

            strSelOptions = rbtnZENVIVIASearch.Text & " " & strSelOptions
            ' This branch always adds 2, because strSelOptions at least holds the radio button
            ' text and so is never empty.
            lngSelListCount += 2
        End If

        strPendingListTitle = ""
        'export pending list dates
        If Me.chkFromDate.Checked Then
            strPendingListTitle &= Me.chkFromDate.Text & " " & Format(Me.c1deFromDate.Value, GetUIDateFormatstr(True))
        End If
        If Me.chkUptoDate.Checked Then
            If strPendingListTitle.Length > 0 Then strPendingListTitle &= ", "
            strPendingListTitle &= Me.chkUptoDate.Text & " " & Format(Me.c1deUptoDate.Value, GetUIDateFormatstr(True))
        End If
        If Not IsDBNull(Me.c1cboOverdueDays.SelectedValue) Then
            If strPendingListTitle.Length > 0 Then strPendingListTitle &= ", "
            strPendingListTitle &= Me.lblOverdueDays.Text & " " & Me.c1cboOverdueDays.SelectedText
        End If

        ' The previous-reminder part is always appended, so strPendingListTitle is never empty and
        ' its 3 rows are always reserved.
        If strPendingListTitle.Length > 0 Then strPendingListTitle &= ", "
        strPendingListTitle &= Me.lblPrevReminder.Text & " " & Me.c1cboPreviousReminderNo.SelectedText

        If Not IsDBNull(Me.c1cboReminderDays.SelectedValue) Then
            If strPendingListTitle.Length > 0 Then strPendingListTitle &= ", "
            strPendingListTitle &= Me.lblReminderDays.Text & " " & Me.c1cboReminderDays.SelectedText
        End If
        If strPendingListTitle.Length > 0 Then lngSelListCount = lngSelListCount + 3


        ' ReDim takes an upper bound, so the array has lngSelListCount + 1 rows. With Search Now
        ' and filters this is 2+3+3 = 8: rows 2–3 hold the filters, rows 5–6 the items and row 8
        ' the creation line. The ZENVIVIA search gives 2+2+3 = 7: the options in row 2, the items
        ' in rows 4–5 and the creation line in row 7.
        ReDim arrExportRange(lngSelListCount, 0)

        'Report title
        arrExportRange(0, 0) = LGS("litRemindersPendingList", "Reminders Pending List") & " - " & Me.LetterName

        'search filters
        If strSelOptions.Length > 0 Then
            If rbtnSearchNow.Checked Then
                arrExportRange(lngSelList, 0) = rbtnSearchNow.Text
                lngSelList = lngSelList + 1
            End If
            arrExportRange(lngSelList, 0) = strSelOptions
            lngSelList += 2
        End If

        'export pending list options
        If strPendingListTitle.Length > 0 Then
            arrExportRange(lngSelList, 0) = lblSelectItems.Text
            lngSelList = lngSelList + 1
            arrExportRange(lngSelList, 0) = strPendingListTitle
            lngSelList += 2
        End If

        'created on
        dtmCreated = ServerDateTime
        arrExportRange(lngSelList, 0) = LGS("litCreatedOnAt", "Created on %1 at %2", , FormatDateTime(dtmCreated, DateFormat.ShortDate), FormatDateTime(dtmCreated, DateFormat.ShortTime))

        strPendingList = ""
        'create pending account list
        With Me.fgData
            ' Collects the account numbers, each wrapped in double quotes with no separator, of
            ' rows that are excluded or have a TOTAL below 0.01. The collected text goes to the
            ' pending grid's RefreshData as its second argument.
            For lngSelPendingList = .Rows.Fixed To .Rows.Count - 1
                If .Rows(lngSelPendingList).Item("ACCOUNT_EXCLUDED") > 0 Or .Rows(lngSelPendingList).Item("TOTAL") < 0.01 Then
                    strPendingList += """" & .Rows(lngSelPendingList).Item("ACCOUNT_NUMBER") & """"
                End If
            Next

        End With

        'export 
        Dim ucPnd As New ucDbtrRmdrPending
        With ucPnd
            ' Export happens only when RefreshData returns True. The title rows appear above the
            ' grid.
            If .RefreshData(mstrSQL_G04, strPendingList) Then
                SendFlexGridToExcel(New C1.Win.C1FlexGrid.C1FlexGrid() {.fgData},
                    arrExportRange, True, False, False, Nothing,
                    "", "", "")
            End If
        End With

    End Sub

    ''' <summary>
    ''' Summarises a group of combos named ControlGroupName, ControlGroupName1, … up to
    ''' ControlGroupMaxIndex, searched for inside pnlSearchAccountFilters. The result joins the NAME
    ''' of each combo's selected entry with ", ", e.g. "North, South". Combos with no selection are
    ''' skipped, and when none has a selection the result is an empty string.
    ''' </summary>
    Private Function ControlGroupSummary(ByRef ControlGroupName As String)

        Dim lngIndex, lngLoop As Integer
        Dim strReturn As String = ""

        lngIndex = ControlGroupMaxIndex(ControlGroupName)

        For lngLoop = 0 To lngIndex
            Dim strFindName As String = ControlGroupName
            If lngLoop > 0 Then strFindName &= lngLoop
            With CType(pnlSearchAccountFilters.Controls.Find(strFindName, True).First, C1.Win.C1List.C1Combo)
                If .SelectedIndex > -1 Then
                    ' The DataSource is read as a DataView and copied to a table in view order, so
                    ' SelectedIndex points at the same row the combo shows.
                    Dim dvNames As DataView = System.Data.DataTableExtensions.AsDataView(CType(.DataSource, DataView).ToTable())
                    If strReturn.Length > 0 Then strReturn = strReturn & ", "
                    strReturn &= dvNames.Item(.SelectedIndex).Item("NAME").ToString.Trim
                End If
            End With
        Next

        Return strReturn

    End Function

End Class
