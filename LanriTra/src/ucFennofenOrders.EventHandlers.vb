Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports ZENVIVIA_TJCode
Imports LanriTra.ZENVIVIA_TJCode
Imports BingLibrary.hmtlTextFile
Imports BingLibrary
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports C1.Win.C1Command
Imports GrapeCity.ActiveReports.Viewer.Win


Partial Public Class ucFennofenOrders
    Inherits System.Windows.Forms.UserControl


#Region " Button Events - Search, Search Again and Export "

    ''' <summary>
    ''' Each filter combo that holds text must pass its own FMAValidated check before the
    ''' search runs. Blank combos are skipped, so an empty filter never blocks the search. The
    ''' checks run in screen order, and the first one that fails shows a message, takes focus and
    ''' ends the handler. If every check passes, the handler clears the invoice-status id list and
    ''' calls RefreshData with two empty strings.
    ''' </summary>
    Private Sub btnSearchNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearchNow.Click

        Try

            If tjcboLocations.Text.Trim.Length > 0 Then
                If tjcboLocations.FMAValidated = False Then
                    ' The field name in the message comes from the label with its colon removed,
                    ' so a label of "Supplier:" fills %1 with "Supplier".
                    MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", , lblLocation.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title)
                    tjcboLocations.SetFocus()
                    Exit Sub
                End If
            End If

            If tjcboSupplier.Text.Trim.Length > 0 Then
                If tjcboSupplier.FMAValidated = False Then
                    MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", , lblSupplier.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title)
                    tjcboSupplier.SetFocus()
                    Exit Sub
                End If
            End If

            If tjcboExpenseType.Text.Trim.Length > 0 Then
                If tjcboExpenseType.FMAValidated = False Then
                    MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", , lblExpenseType.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title)
                    tjcboExpenseType.SetFocus()
                    Exit Sub
                End If
            End If

            If tjcboBuyer.Text.Trim.Length > 0 Then
                If tjcboBuyer.FMAValidated = False Then
                    MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", , lblBuyer.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title)
                    tjcboBuyer.SetFocus()
                    Exit Sub
                End If
            End If

            If tjcboAuthoriser.Text.Trim.Length > 0 Then
                If tjcboAuthoriser.FMAValidated = False Then
                    MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", , lblAuthoriser.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title)
                    tjcboAuthoriser.SetFocus()
                    Exit Sub
                End If
            End If

            If tjcboItem.Text.Trim.Length > 0 Then
                If tjcboItem.FMAValidated = False Then
                    MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", , lblItem.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                    tjcboItem.SetFocus()
                    Exit Sub
                End If
            End If

            ' This id list is reset on every search, before RefreshData runs.
            mstrInvStatusChangedIds = ""
            Me.RefreshData("", "")

        Catch ex As Exception
            ' Text is read late-bound from the sender, and the "&" mnemonic marker is removed, so
            ' a button captioned "&Search" is reported as "Search".
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title, , , ex)
        End Try

    End Sub

    ''' <summary>
    ''' This only sets mblnSearchCancelled. It stops nothing by itself and takes effect only where
    ''' that flag is read.
    ''' </summary>
    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click

        mblnSearchCancelled = True

    End Sub

    ''' <summary>
    ''' Returns the filters to their starting state. Which fields are cleared depends on mIndex:
    ''' line analysis uses its own set of fields, and every other mode clears the PO number,
    ''' supplier reference and currency. The grid panel is hidden and the detail tabs are reset.
    ''' </summary>
    Private Sub btnNewSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewSearch.Click

        Try

            ' A user tied to one buying location cannot pick another, so the location combo is
            ' disabled and taken out of the tab order.
            If FennofenUser.UserBuysForLocationId > 0 Then
                EnableControl(tjcboLocations, False)
                tjcboLocations.TabStop = False
            End If

            If mIndex = mEnquiries.poLineAnalysis Then

                ' Focus goes to the location combo only when it can still be tabbed to. Otherwise
                ' it falls to the PO date check box.
                If tjcboLocations.TabStop Then
                    tjcboLocations.SetFocus()
                Else
                    chkPODate.Focus()
                End If

                tjcboItem.SelectedValue = Nothing
                tjcboProject.SelectedValue = Nothing
                tjcboInvAmount.SelectedValue = 0
                tjnoValueFrom.Value = Nothing
                tjnoValueTo.Value = Nothing
                tjtxtNarrative.Text = ""
            Else
                tjtxtPO.Text = ""
                tjtxtPO.SetFocus()
                tjtxtSupplierRef.Text = ""
                tjcboCurrency.SelectedValue = Nothing
            End If
            tjcboSupplier.SelectedValue = Nothing
            tjcboLocations.SelectedValue = Nothing
            tjcboExpenseType.SelectedValue = Nothing
            chkBuyer.Checked = True
            ' The handler is called directly because CheckedChanged does not fire when Checked was
            ' already True. Without this call the buyer list would not be reloaded or cleared.
            chkBuyer_CheckedChanged(Me, Nothing)
            chkAuthoriser.Checked = True
            chkAuthoriser_CheckedChanged(Me, Nothing)

            ' Only the enquiry and not-invoiced modes start with a date range. The date handler is
            ' again called directly, so the date boxes are refilled or blanked even if the check
            ' box state did not change.
            If (mIndex = mEnquiries.poEnquiry) Or (mIndex = mEnquiries.poNotInvoiced) Then
                chkPODate.Checked = True
                chkDate_CheckedChanged(Me, Nothing)
            Else
                chkPODate.Checked = False
                chkDate_CheckedChanged(Me, Nothing)
            End If

            If mIndex = mEnquiries.poLineAnalysis Then
                tjcboCompare.SelectedValue = 0
            Else
                tjcboStatus.SelectedValue = Nothing
                tjcboMStatus.SelectedValue = Nothing
            End If

            ' Each tab's Tag holds its plain caption, which removes decorations such as a row
            ' count. Tab 1 stays disabled until fgData_RowColChange finds a row.
            With c1tabData
                .TabPages(0).Text = c1tabData.TabPages(0).Tag
                .TabPages(1).Text = c1tabData.TabPages(1).Tag
                .TabPages(1).Enabled = False
                .SelectedIndex = 0
            End With

            pnlData.Visible = False
            RaiseEvent StatusChange("")
            RaiseEvent AcceptButton(Me.btnSearchNow)

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title, , , ex)
        End Try

    End Sub

    ''' <summary>
    ''' Exports fgData with a three-line title block. Row 0 holds AccessibleDescription, row 1 stays
    ''' empty and row 2 holds the creation stamp. For the export the contract-start column is shown
    ''' and the end column's header is renamed, and both are put back afterwards.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click

        ' Declarations
        Dim aryTitles(0 To 2, 0) As String  ' Used to store lines in our header
        Dim dtmNow As DateTime              ' Used to store today's date

        ' Exports a ucTJFlexGrid or C1FlexGrid to Excel.

        Try

            Me.Cursor = Cursors.WaitCursor
            pnlButtons.Enabled = False

            aryTitles(0, 0) = AccessibleDescription
            ' The stamp uses the server's time, not the local clock.
            dtmNow = ServerDateTime()
            aryTitles(2, 0) = LGS("litCreatedOnAt", "Created on %1 at %2", , FormatDateTime(dtmNow, DateFormat.ShortDate), FormatDateTime(dtmNow, DateFormat.ShortTime))

            ' Workaround for support item 1371
            ' Still undecided whether col hidden and printed or shown and not printed
            ' is better so far the former is in favour

            Dim colTemp As C1.Win.C1FlexGrid.Column
            Dim strColName As String
            Dim rgeCombine As C1.Win.C1FlexGrid.CellRange

            strColName = ""
            rgeCombine = Nothing

            With Me.fgData
                strColName = "LONG_TERM_CONTRACT_START"
                ' The column is looked up by name and then by its index, so this is the same
                ' column as .Cols(strColName).
                .Cols(.Cols(strColName).Index).Visible = True

                strColName = "LONG_TERM_CONTRACT_END"
                ' The range covers only header row 0 of the end column, so only its caption
                ' changes.
                rgeCombine = .GetCellRange(0, .Cols(strColName).Index, 0, .Cols(strColName).Index)
                rgeCombine.Data = LGS("fennofenLongTerm", "Long-term") & " - " & LGS("litEndDate", "End Date")
                .Focus()
                ' With Redraw off, fgData_RowColChange exits at once, so the focus change above
                ' does not reload the detail tabs during the export.
                .Redraw = False
                .Styles.Alternate.Clear()
            End With

            Dim arg As C1.Win.C1FlexGrid.C1FlexGrid() = {Me.fgData}
            modExcel.SendFlexGridToExcel(arg, aryTitles, True, False, False, Nothing, "", "", "", Nothing, True, False, False, False, False, True, False, False, False)
            ' End of workaround

            With Me.fgData
                ' This undoes the export settings: the start column is hidden again and the end
                ' column's header goes back to "Long-term".
                .Cols(.Cols("LONG_TERM_CONTRACT_START").Index).Visible = False

                strColName = "LONG_TERM_CONTRACT_END"
                rgeCombine = .GetCellRange(0, .Cols(strColName).Index, 0, .Cols(strColName).Index)
                rgeCombine.Data = LGS("fennofenLongTerm", "Long-term")
                ' Styles.Alternate.Clear() removed the alternate row colour for the export, so the
                ' pale yellow (255, 255, 220) is set again here.
                .Styles.Alternate.BackColor = Color.FromArgb(255, 255, 220)
                .Redraw = True
            End With


            ' Pending paint messages are processed before the buttons are enabled again.
            Windows.Forms.Application.DoEvents()
            pnlButtons.Enabled = True
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Me.fgData.Styles.Alternate.BackColor = Color.FromArgb(255, 255, 220)
            Me.fgData.Redraw = True
            pnlButtons.Enabled = True
            Me.Cursor = Cursors.Default
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title, , , ex)
        End Try

    End Sub

    Private Sub PreviewClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)

    End Sub

#End Region

#Region " Domain Code - Search and Select "

    ''' <summary>
    ''' Builds the DataView sort string. The column the user chose comes first, and mstrSort follows
    ''' as the secondary order. For example, column PO_DATE descending with mstrSort "PO_NUMBER"
    ''' gives "PO_DATE DESC, PO_NUMBER". When miSortColumn is -1, mstrSort is used alone. The cast
    ''' requires fgData.DataSource to be a DataView.
    ''' </summary>
    Private Sub SortData()

        Dim strSort As String

        'Sorts our grid
        strSort = ""
        If miSortColumn > -1 Then
            strSort = strSort & fgData.Cols(miSortColumn).Name
            If miSortDirection = SortFlags.Ascending Then
                strSort = strSort & " ASC, "
            Else
                strSort = strSort & " DESC, "
            End If
        End If
        strSort = strSort & mstrSort
        CType(fgData.DataSource, DataView).Sort = strSort

    End Sub

    ''' <summary>
    ''' Setting e.Handled = True stops the grid's own sort. The sort is applied to the DataView
    ''' instead, so the secondary order always applies as well.
    ''' </summary>
    Private Sub fgData_BeforeSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles fgData.BeforeSort

        miSortColumn = e.Col
        miSortDirection = e.Order
        SortData()
        e.Handled = True

    End Sub

    ''' <summary>
    ''' After a sort the current row may hold a different order, so the detail tabs are refreshed by
    ''' calling the row-change handler directly.
    ''' </summary>
    Private Sub fgData_AfterSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles fgData.AfterSort
        fgData_RowColChange(fgData, Nothing)
    End Sub

    ''' <summary>
    ''' Loads the detail tabs for the current grid row. intStep records how far the work got,
    ''' and the error handler reports it. The order id is stored in mintPurchOrderId, which the
    ''' tab-switch handler reads. With no data rows the detail tabs are disabled and the id is set
    ''' to 0.
    ''' </summary>
    Private Sub fgData_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgData.RowColChange

        Dim intStep As Integer = 0
        Dim intRow As Integer = -1

        Try

            With fgData
                intStep = 1
                ' Redraw is False only while the grid is being reshaped, for example during
                ' export. Loading details then would waste work.
                If .Redraw = False Then Exit Sub
                intRow = .Row
                intStep = 2
                ' Rows beyond the fixed header rows are data rows, so there must be at least one.
                If (.Rows.Count > .Rows.Fixed) Then
                    Cursor = Cursors.WaitCursor
                    RaiseEvent StatusChange("Please wait...")
                    intStep = 3
                    mintPurchOrderId = .Rows(.Row)("PURCH_ORDER_ID")
                    intStep = 4
                    ' This array has ten slots, 0 to 9. Slot 9 is never filled, and slot 8 stays
                    ' Nothing unless a contract start value exists.
                    Dim strTopValues(9) As String
                    strTopValues(0) = CNullStr(.Rows(.Row)("PO_NUMBER"))
                    strTopValues(1) = CNullStr(.Rows(.Row)("PO_DATE"))
                    strTopValues(2) = CNullStr(.Rows(.Row)("DELIVERY_ADDRESS_NAME"))
                    strTopValues(3) = CNullStr(.Rows(.Row)("SUPPLIER_NAME"))
                    strTopValues(4) = CNullStr(.Rows(.Row)("BUYER_NAME"))
                    strTopValues(5) = CNullStr(.Rows(.Row)("AUTHORISER_NAME"))
                    strTopValues(6) = CNullStr(.Rows(.Row)("PO_Status_Name"))
                    strTopValues(7) = CNullStr(.Rows(.Row)("Invoice_Status_Name"))
                    ' The contract range is built as "start - end" only when the start is not
                    ' blank. An end value with no start is not shown.
                    If CNullStr(.Rows(.Row)("LONG_TERM_CONTRACT_START")).Length > 0 Then
                        strTopValues(8) = CNullStr(.Rows(.Row)("LONG_TERM_CONTRACT_START")) & " - " & _
                                          CNullStr(.Rows(.Row)("LONG_TERM_CONTRACT_END"))
                    End If
                    intStep = 5
                    ucFennofenOrderSupplier.RefreshTopPanel(strTopValues)
                    c1tabData.TabPages(1).Enabled = True
                    intStep = 6
                    ucFennofenOrderBuyer.RefreshTopPannel(strTopValues)
                    c1tabData.TabPages(2).Enabled = True
                    intStep = 7
                    ' The lines tab is enabled only when RefreshData returns True. Its caption is
                    ' reset to the Tag without a count, and the count is added when the tab is
                    ' selected.
                    If ucFennofenOrderLines.RefreshData(mintPurchOrderId, strTopValues, 4) Then
                        c1tabData.TabPages(3).Text = c1tabData.TabPages(3).Tag
                        c1tabData.TabPages(3).Enabled = True
                    End If
                    intStep = 8
                    c1tabData.TabPages(4).Text = c1tabData.TabPages(4).Tag
                    c1tabData.TabPages(4).Enabled = True
                    intStep = 9
                    ' Matching status is filled in only in housekeeping mode.
                    If mIndex = mEnquiries.poHousekeeping Then
                        PopulateSetMatchingStatus(.Row)
                    End If

                    intStep = 10
                    Windows.Forms.Application.DoEvents()
                    RaiseEvent StatusChange("")
                    Cursor = Cursors.Default
                Else
                    intStep = 10
                    With c1tabData
                        .TabPages(1).Enabled = False
                        .TabPages(2).Enabled = False
                        .TabPages(3).Enabled = False
                        .TabPages(3).Text = c1tabData.TabPages(3).Tag
                        .TabPages(4).Enabled = False
                    End With
                    mintPurchOrderId = 0
                End If
            End With

        Catch ex As Exception
            ' The row and step are attached to the exception so the message can show where loading
            ' failed.
            ex.Data.Add("TJ_Row", intRow)
            If intStep > 0 Then
                ex.Data.Add("TJ_Step", intStep)
            End If
            MsgBoxTJ("An error occurred loading " & sender.AccessibleDescription & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title, , , ex)
            RaiseEvent StatusChange("")
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Tab contents are loaded lazily, when a tab is about to be shown. Each load uses
    ''' mintPurchOrderId, which was set by the last row change. The buyer tab takes its order data
    ''' from the supplier control's OrderDataView.
    ''' </summary>
    Private Sub c1tabData_SelectedIndexChanging(ByVal sender As Object, ByVal e As C1.Win.C1Command.SelectedIndexChangingEventArgs) Handles c1tabData.SelectedIndexChanging
        Try
            If e.NewIndex = 1 Then
                ucFennofenOrderSupplier.RefreshData(mintPurchOrderId)
            End If
            If e.NewIndex = 2 Then
                ucFennofenOrderBuyer.RefreshData(mintPurchOrderId, ucFennofenOrderSupplier.OrderDataView(mintPurchOrderId))
            End If
            If e.NewIndex = 3 Then
                ' The lines control is called with zero and Nothing here; it received the order id
                ' in fgData_RowColChange. On success the caption gets the row count, so a Tag of
                ' "Lines" with 12 rows becomes "Lines (12)".
                If ucFennofenOrderLines.RefreshData(0, Nothing, 0) Then
                    c1tabData.TabPages(3).Text = c1tabData.TabPages(3).Tag & " (" & ucFennofenOrderLines.RowCount & ")"
                End If
            End If
            If e.NewIndex = 4 Then
                ' The document is rebuilt only when the order differs from the one last loaded.
                ' Going back to the same order reuses the document already built.
                If ucFennofenViewDoc1.PurchOrderId <> mintPurchOrderId Then

                    ' Run the doc into an image when changing tab, then view the image in the document tab
                    ' This gives a responsive feel because redisplaying a document doesn't require processing each time
                    Me.Cursor = Cursors.AppStarting
                    c1tabData.TabPages(4).Text = "Loading Document..."
                    c1tabData.TabPages(4).Enabled = False
                    ' The tab stays disabled if RefreshDoc returns False. Its caption is restored
                    ' from Tag either way.
                    If ucFennofenViewDoc1.RefreshDoc(mintPurchOrderId, -1) Then c1tabData.TabPages(4).Enabled = True
                    c1tabData.TabPages(4).Text = c1tabData.TabPages(4).Tag
                    Me.Cursor = Cursors.Default

                End If
            End If
            ' Only the grid tab shows the record count and the export button, so it leaves room
            ' below for the button. The other tabs fill the panel minus 10.
            If e.NewIndex > 0 Then
                lblRecordCount.Visible = False
                btnExport.Visible = False
                c1tabData.Height = pnlData.Height - 10
            Else
                lblRecordCount.Visible = True
                btnExport.Visible = True
                c1tabData.Height = pnlData.Height - btnExport.Height - 20
            End If

        Catch ex As Exception
            MsgBoxTJ("An error occurred switching tabs.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title, , , ex)
        End Try
    End Sub

#End Region

#Region " Advanced Search Options "

    ''' <summary>
    ''' Turns the PO date range on or off. The loop runs from 2 down to 1 because date 1 is worked
    ''' out from date 2, so date 2 must be set first. When the box is unchecked, both dates become
    ''' DBNull, read-only and skipped by Tab.
    ''' </summary>
    Private Sub chkDate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPODate.CheckedChanged

        Try

            For intCount As Integer = 2 To 1 Step -1
                Dim datTemp As ucTJDate = tjdatDate(intCount)

                datTemp.ReadOnly = Not (chkPODate.Checked)
                datTemp.TabStop = chkPODate.Checked

                If chkPODate.Checked Then
                    If intCount = 2 Then
                        If mIndex = mEnquiries.poNotInvoiced Then
                            ' In not-invoiced mode the range ends at the last period end date read
                            ' from the database. Other modes end at the current time.
                            datTemp.Value = GetLastPeriodEndDate(ZENVIVIACompany)
                        Else
                            datTemp.Value = Now()
                        End If
                    Else
                        ' The start date is six calendar months before the end date chosen above.
                        datTemp.Value = DateAdd("m", -6, tjdatDate(2).Value)
                    End If
                Else
                    datTemp.Value = System.DBNull.Value
                End If

            Next intCount

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & Me.chkPODate.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title, , , ex)
        End Try

    End Sub

    ''' <summary>
    ''' The selection is cleared before the authoriser list is reloaded from GetFennofenUsers, which
    ''' receives the check box state. A value from the old list therefore never stays selected.
    ''' </summary>
    Private Sub chkAuthoriser_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAuthoriser.CheckedChanged
        Try
            tjcboAuthoriser.SelectedValue = Nothing
            tjcboAuthoriser.LoadCombo(ZENVIVIACompany, "", GetFennofenUsers(ZENVIVIACompany, chkAuthoriser.Checked).ToTable)
            tjcboAuthoriser.AllowPopup = True
        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & Me.chkAuthoriser.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title, , , ex)
        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as the authoriser handler, but for the buyer combo and chkBuyer.
    ''' </summary>
    Private Sub chkBuyer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBuyer.CheckedChanged
        Try
            tjcboBuyer.SelectedValue = Nothing
            tjcboBuyer.LoadCombo(ZENVIVIACompany, "", GetFennofenUsers(ZENVIVIACompany, chkBuyer.Checked).ToTable)
            tjcboBuyer.AllowPopup = True
        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & Me.chkBuyer.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title, , , ex)
        End Try
    End Sub

#End Region

#Region " Enquiries Screen Misc "

    ''' <summary>
    ''' Index 1 returns tjdatDate_1. Any other value, not only 2, returns tjdatDate_2.
    ''' </summary>
    Private Function tjdatDate(ByVal Index As Integer) As ucTJDate
        If Index = 1 Then Return tjdatDate_1 Else Return tjdatDate_2
    End Function

#End Region

#Region " Tooltip "

    Private Sub btnStop_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStop.MouseHover

    End Sub

#End Region

End Class
