' Searches purchase orders and shows them in the grid; the enquiry mode in mIndex shapes both the
' SQL and the grid layout. RefreshData builds one SQL string from the filter controls and runs it
' through mDB. It binds the result to fgData, applies the sort kept in mstrSort through SortData,
' writes the column captions and styles, and updates the record count and the tabs. The caption
' block finds columns by name, so the columns each mode selects must match the captions written
' for that mode. The flags mblnSearchCancelled and mstrInvStatusChangedIds come from the rest of
' the class and change what a run does.
Imports LanriTra.TJ.Base
Imports LanriTra.modAppPublic
Imports LanriTra.modGeneral
Imports LanriTra.modDatabase
Imports System.Drawing.Color
Imports GrapeCity.ActiveReports
Imports C1.C1Excel
Imports System.Math
Imports TJ.GeneralFunctions

Partial Public Class ucFennofenOrders
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Returns True only when every step finishes; when an exception is caught, the function keeps
    ''' its default of False and the user sees the error message. The button and cursor reset after
    ''' the Try block runs in both cases.
    ''' </summary>
    Public Function RefreshData(Optional Account_Key As String = "", Optional GRN_Key As String = "") As Boolean

        ' Progress marker for error reports. It is raised as each stage starts, and the catch
        ' block stores it as TJ_Step, so a failure can be traced to the stage that was running.
        Dim intPOL As Integer = 0
        ' Holds the grid column key being set up. The catch block reports it as TJ_ColKey, so a
        ' column that is missing from the result set can be identified. It is cleared once column
        ' setup ends.
        Dim strStep As String = ""
        Dim crA As C1.Win.C1FlexGrid.CellRange = Nothing
        ' Buyer and authoriser conditions collect here so they can be joined with OR inside one
        ' bracket.
        Dim strCriteria As New List(Of String)
        ' The first and last fixed rows that receive per-column captions. Both are 0 for a single
        ' header row; in line analysis they are 1 and 2.
        Dim intStart As Integer
        Dim intEnd As Integer

        Try

            ' Disables the search buttons and enables Stop before the query runs. DoEvents lets
            ' those changes paint before the UI thread blocks in the database call.
            Me.Cursor = Cursors.WaitCursor
            btnNewSearch.Enabled = False
            btnSearchNow.Enabled = False
            btnStop.Enabled = True
            Application.DoEvents()
            RaiseEvent StatusChange("Please wait...")

            'Get the purchase order list...
            intPOL = 1

            ' Column order matters later. The row 0 group headings in line analysis span from
            ' PO_NUMBER to LAST_INVOICE_DATE and from NARRATIVE to COST_CENTRE, so those columns
            ' must stay in this sequence.
            Dim strPOSQL As String = "SELECT "
            strPOSQL &= " PO.PURCH_ORDER_ID"
            strPOSQL &= ",PO.PO_NUMBER"
            strPOSQL &= ",PO.PO_DATE"
            strPOSQL &= ",PO.LONG_TERM_CONTRACT_START"
            strPOSQL &= ",PO.LONG_TERM_CONTRACT_END"
            strPOSQL &= ",PO.DELIVERY_ADDRESS_NAME"
            strPOSQL &= ",PO.BUYER_NAME"
            strPOSQL &= ",PO.AUTHORISER_NAME"
            strPOSQL &= ",PO.SUPPLIER_NAME"
            strPOSQL &= ",PO.SUPPLIER_ACCOUNT"
            strPOSQL &= ",PO.EXPENSE_TYPE_NAME"
            strPOSQL &= ",PO.CURRENCY_CODE"
            strPOSQL &= ",PO.ORDERED_VALUE"
            ' These four value columns are left out in line analysis. The caption block repeats
            ' the same test before it looks them up; otherwise the name lookup would fail.
            If mIndex <> mEnquiries.poLineAnalysis Then
                'not relevant for po line analysis
                strPOSQL &= ",PO.FULFILLED_VALUE"
                strPOSQL &= ",PO.INVOICES_APP"
                strPOSQL &= ",PO.INVOICES_DIFF"
                strPOSQL &= ",PO.INVOICES_REG"
            End If
            ' The status name column is chosen by appending the user's Language value to
            ' Status_Name_. The same suffix is used for the matching and line status names below.
            strPOSQL &= ",POS.Status_Name_" & FennofenUser.Language & " as PO_Status_Name"
            If mIndex <> mEnquiries.poLineAnalysis Then
                strPOSQL &= ",PO.FIRST_FULFILMENT_DATE,PO.LAST_FULFILMENT_DATE"
            End If

            ' Correlated subquery giving one PAID text per order. Matching rows for this order are
            ' grouped by invoice and the grouped fields, joined to FMA_INVOICES, and left-joined
            ' to an open-item count keyed on COMPANY+ACCOUNT+VOUCHER_GROUP+VOUCHER_NUMBER plus the
            ' serial voucher number. A row counts as settled when it has no open items and
            ' INV_STATUS is 10. The SQL literal spans several lines, so each -- comment inside it
            ' ends at a line break; joining the literal onto one line would comment out the rest
            ' of the query.
            strPOSQL &= ", (SELECT 
                            CASE 
                                WHEN PO.PO_MATCHING_STATUS = 320 THEN 
                                    -- All invoices paid
                                    CASE 
                                        WHEN  SUM(CASE WHEN IsNull(OPEN_ITEMS, 0) = 0 AND INV_STATUS = 10 THEN 1 ELSE 0 END) = 
									  (SELECT COUNT(*) FROM (SELECT FENNOFEN_INVOICE_ID FROM FENNOFEN.V_PURCH_ORDER_MATCHING WHERE PURCH_ORDER_ID = PO.PURCH_ORDER_ID  AND INV_STATUS = 10 GROUP BY FENNOFEN_INVOICE_ID) VN ) AND 
                                     (SELECT COUNT(*) FROM (SELECT FENNOFEN_INVOICE_ID FROM FENNOFEN.V_PURCH_ORDER_MATCHING WHERE PURCH_ORDER_ID = PO.PURCH_ORDER_ID GROUP BY FENNOFEN_INVOICE_ID) VN ) = 
                                     (SELECT COUNT(*) FROM (SELECT FENNOFEN_INVOICE_ID FROM FENNOFEN.V_PURCH_ORDER_MATCHING WHERE PURCH_ORDER_ID = PO.PURCH_ORDER_ID  AND INV_STATUS = 10 GROUP BY FENNOFEN_INVOICE_ID) VN ) 
                                    THEN
                                --Fully paid & approved, fully matched
                                NCHAR(10003) + NCHAR(10003)                                        
                            ELSE 
                                --Fully matched - not all have been paid
                                 CASE WHEN SUM(CASE WHEN IsNull(OPEN_ITEMS, 0) = 0 AND INV_STATUS = 10 THEN 1 ELSE 0 END) > 0 THEN
								 -- At least one invoice has been paid
								    NCHAR(10003)
								 ELSE
								 -- Some invoices have been paid
									 ''
								 END

                                    END 
					            WHEN PO.PO_MATCHING_STATUS = 310 THEN
						             CASE WHEN SUM(CASE WHEN IsNull(OPEN_ITEMS, 0) = 0 AND INV_STATUS = 10 THEN 1 ELSE 0 END) > 0 THEN
							            -- Number of Open Items matches the number of invoices, therefore none have been paid
							            NCHAR(10003)
						            ELSE
						            -- Some invoices have been paid
						            ''
						            END
                                ELSE
						            ''
                            END AS PAID
                        FROM 
		                        (SELECT FENNOFEN_INVOICE_ID, INV_STATUS
		                        FROM
			                        (SELECT  FENNOFEN_INVOICE_ID, STATUS, UPDATED_AT, VOUCHER_NUMBER, VOUCHER_DATE,FULL_NAME,REFERENCE,BOOK_TEXT, INV_STATUS
			                        FROM FENNOFEN.V_PURCH_ORDER_MATCHING
			                        WHERE (PURCH_ORDER_ID =  PO.PURCH_ORDER_ID)) POM
		                        GROUP BY FENNOFEN_INVOICE_ID, STATUS,INV_STATUS, UPDATED_AT, VOUCHER_NUMBER, VOUCHER_DATE, FULL_NAME,REFERENCE, BOOK_TEXT) V
	                        JOIN FENNOFEN.FMA_INVOICES AS IM ON IM.FENNOFEN_INVOICE_ID = V.FENNOFEN_INVOICE_ID
	                        LEFT JOIN 
		                        (Select G04_DBKEY, SERIAL_VOU_NO, COUNT(*) as OPEN_ITEMS From EUROBS.ESPG04D Group By G04_DBKEY, SERIAL_VOU_NO) D 
                                ON D.G04_DBKEY = IM.COMPANY + IM.ACCOUNT + IM.VOUCHER_GROUP + IM.VOUCHER_NUMBER And D.SERIAL_VOU_NO = IM.FMA_ACCOUNT_INVOICE_ID) As PAID"

            ' Orders at the not-invoiced matching status show an empty invoice status instead of a
            ' looked-up name. The line matching status below uses the same rule.
            strPOSQL &= ",Case When PO.PO_MATCHING_STATUS = " & PurchaseOrderStatuses.posMatchingNotInvoiced & " Then '' Else IMS.Status_Name_" & FennofenUser.Language & " End As Invoice_Status_Name"


            strPOSQL &= ",PO.LAST_INVOICE_DATE,PO.SUPPLIER_REF"
            ' Line analysis returns one row per order line, so the order columns above repeat on
            ' every line of the same order.
            If mIndex = mEnquiries.poLineAnalysis Then
                strPOSQL &= ",POL.PURCH_ORDER_LINE_ID"
                strPOSQL &= ",POL.Narrative"
                strPOSQL &= ",POL.Supplier_Code"
                strPOSQL &= ",POL.Ordered_Qty"
                strPOSQL &= ",POL.Unit_Price"
                strPOSQL &= ",POL.Ordered_Value As POL_Ordered_Value"
                strPOSQL &= ",POL.Received_Qty"
                strPOSQL &= ",POL.Received_Value"
                strPOSQL &= ",POL.Matched_Value"
                'Status 
                strPOSQL &= ",POLS.Status_Name_" & FennofenUser.Language & " as PO_Line_Status_Name"
                strPOSQL &= ",Case When PO.PO_Matching_Status = " & PurchaseOrderStatuses.posMatchingNotInvoiced & " Then '' Else IMLS.Status_Name_" & FennofenUser.Language & " End As PO_Line_Matching_Status_Name"
                ' Shows the nominal code with a dot after its first character; for example NOMINAL
                ' 1234567 is shown as 1.234567. SUBSTRING(...,2,6) takes at most six more
                ' characters. The || concatenation is part of the text that later passes through
                ' SQLSpecificDB.
                strPOSQL &= ",SUBSTRING(POL.NOMINAL, 1, 1) || '.' || SUBSTRING(POL.NOMINAL,2,6) AS NOMINAL,POL.PROJECT,POL.COST_CENTRE"
            ElseIf mIndex = mEnquiries.poHousekeeping Then
                strPOSQL &= ",PO.PO_STATUS"
                strPOSQL &= ",PO.PO_MATCHING_STATUS"
            End If
            ' Status names come from LEFT JOINs, so an order whose status id has no row in
            ' PO_Statuses still appears, with a null name.
            strPOSQL &= " FROM FENNOFEN.V_Purch_Order_List PO LEFT JOIN FENNOFEN.PO_Statuses POS on POS.Status_Id = PO_STATUS LEFT JOIN FENNOFEN.PO_Statuses IMS on IMS.Status_Id = PO_MATCHING_STATUS"
            If mIndex = mEnquiries.poLineAnalysis Then
                ' LEFT JOIN on the lines table keeps an order that has no lines, with its line
                ' columns null.
                strPOSQL &= " LEFT JOIN FENNOFEN.Purch_Order_lines POL on POL.Purch_Order_Id = PO.Purch_Order_Id LEFT JOIN FENNOFEN.PO_Statuses POLS on POLS.Status_Id = PO_Line_Status LEFT JOIN FENNOFEN.PO_Statuses IMLS on IMLS.Status_Id = PO_Line_Matching_Status"
            End If

            intPOL = 2

            ' The WHERE clause always starts with the company test, so every later condition can
            ' begin with AND. The housekeeping branch below also searches for this exact text.
            strPOSQL &= " WHERE PO.COMPANY = '" & ZENVIVIACompany(False) & "'"

            If mIndex = mEnquiries.poLineAnalysis Then
                ' Line analysis keeps only orders whose PO_Status is 30 or more, even when a PO
                ' number is typed.
                strPOSQL &= " AND PO_Status >= " & 30
            End If

            intPOL = 3
            ' A user tied to a delivery location is limited to that location in every mode,
            ' including a search by PO number.
            If FennofenUser.UserBuysForLocationId > 0 Then
                strPOSQL &= " AND PO.DELIVERY_ADDRESS_ID = " & FennofenUser.UserBuysForLocationId
            End If
            intPOL = 4
            ' A typed PO number replaces all the other filters below. It is padded to six digits,
            ' so 123 becomes 000123. Text that CInt cannot convert raises an exception, which is
            ' reported with step 4.
            If tjtxtPO.Text.Trim.Length > 0 Then
                strPOSQL &= " AND PO_NUMBER = '" & Format(CInt(tjtxtPO.Text), "000000") & "'"

            Else
                intPOL = 5
                If tjcboLocations.SelectedValue IsNot Nothing Then strPOSQL &= " AND PO.DELIVERY_ADDRESS_ID='" & tjcboLocations.SelectedValue & "'"

                ' Buyer and authoriser are combined with OR. Choosing both gives AND
                ' (PO.BUYER_USER_ID= 'a' OR PO.AUTHORISER_USER_ID= 'b'), which returns orders that
                ' either person bought or authorised.
                If tjcboBuyer.SelectedValue IsNot Nothing Then strCriteria.Add("PO.BUYER_USER_ID= '" & tjcboBuyer.SelectedValue & "'")
                If tjcboAuthoriser.SelectedValue IsNot Nothing Then strCriteria.Add("PO.AUTHORISER_USER_ID= '" & tjcboAuthoriser.SelectedValue & "'")

                If strCriteria.Count > 0 Then
                    strPOSQL &= " AND "
                    strPOSQL &= "(" & String.Join(" OR ", strCriteria) & ")"
                End If


                intPOL = 6

                intPOL = 7
                ' The supplier filter takes the ACCOUNT value from GetFMAValue2, not the combo's
                ' SelectedValue.
                If tjcboSupplier.SelectedValue IsNot Nothing Then strPOSQL &= " And PO.SUPPLIER_ACCOUNT = '" & tjcboSupplier.GetFMAValue2("ACCOUNT") & "'"

                intPOL = 8
                ' The expense type id is appended without quotes, as a number.
                If tjcboExpenseType.SelectedValue IsNot Nothing Then strPOSQL &= " And PO.EXPENSE_TYPE_ID = " & tjcboExpenseType.SelectedValue

                intPOL = 9
                If tjcboCurrency.SelectedValue IsNot Nothing Then strPOSQL &= " And PO.CURRENCY_CODE = '" & tjcboCurrency.SelectedValue & "'"

                intPOL = 10
                ' The not-invoiced enquiry ignores both status combos. It needs a positive
                ' Invoices_Diff, and either a not-invoiced or part-invoiced matching status, or a
                ' fully-invoiced status that has registered invoices above zero.
                If mIndex = mEnquiries.poNotInvoiced Then
                    strPOSQL &= " And Invoices_Diff > 0 And (PO_Matching_Status in (" & PurchaseOrderStatuses.posMatchingNotInvoiced & ", " & PurchaseOrderStatuses.posMatchingPartInvoiced & ")  Or (PO_Matching_Status = " & PurchaseOrderStatuses.posMatchingFullyInvoiced & " And IsNull(Invoices_Reg, 0) > 0))"
                Else
                    intPOL = 11
                    ' A status picked by the user takes priority; housekeeping falls back to
                    ' fulfilled or part-fulfilled orders only when no status is picked.
                    If tjcboStatus.SelectedValue IsNot Nothing Then
                        strPOSQL &= " And PO.PO_STATUS = '" & tjcboStatus.SelectedValue & "'"
                    ElseIf mIndex = mEnquiries.poHousekeeping Then
                        strPOSQL &= " And PO.PO_STATUS In (" & PurchaseOrderStatuses.posFulfilled & "," & PurchaseOrderStatuses.posPartFulfilled & ")"
                    End If
                    intPOL = 12
                    ' The same rule applies to matching status: an explicit choice wins, and
                    ' housekeeping otherwise limits to not-invoiced or part-invoiced orders.
                    If tjcboMStatus.SelectedValue IsNot Nothing Then
                        strPOSQL &= " And PO.PO_MATCHING_STATUS = '" & tjcboMStatus.SelectedValue & "'"
                    ElseIf mIndex = mEnquiries.poHousekeeping Then
                        'Strictly speaking not required, but has additional criteria involving PO_STATUS for housekeeping viz. = INITIATED, SENT TO SUPPLIER
                        strPOSQL &= " And PO.PO_MATCHING_STATUS In (" & PurchaseOrderStatuses.posMatchingNotInvoiced & ", " & PurchaseOrderStatuses.posMatchingPartInvoiced & ")"
                    End If
                End If


                intPOL = 13
                ' Prefix match on supplier reference without regard to case. The trimmed text
                ' passes through DBString and is upper-cased to compare with UPPER(SUPPLIER_REF).
                If tjtxtSupplierRef.Text.Trim.Length > 0 Then strPOSQL &= " And UPPER(PO.SUPPLIER_REF) Like '" & UCase(DBString(tjtxtSupplierRef.Text.Trim)) & "%'"

                intPOL = 14
                'Dates.
                If mIndex = mEnquiries.poNotInvoiced Then
                    ' The not-invoiced enquiry uses only the first date box. A compare value of 0
                    ' tests the first fulfilment date and 1 tests the last; any other value adds
                    ' no date condition. Dates are sent as yyyyMMdd text.
                    If tjdatDate(1).ValueIsDbNull = False And tjcboCompare.SelectedValue IsNot Nothing Then
                        If tjcboCompare.SelectedValue = 0 Then
                            strPOSQL &= " And FIRST_FULFILMENT_DATE <= '" & Format(tjdatDate(1).Value, "yyyyMMdd") & "'"
                        ElseIf tjcboCompare.SelectedValue = 1 Then
                            strPOSQL &= " And LAST_FULFILMENT_DATE <= '" & Format(tjdatDate(1).Value, "yyyyMMdd") & "'"
                        End If
                    End If
                Else
                    intPOL = 15
                    ' PO date filtering applies only when its check box is ticked. Each bound is
                    ' optional and applies on its own.
                    If chkPODate.Checked Then
                        If tjdatDate(1).ValueIsDbNull = False Then strPOSQL &= " And PO_DATE >= '" & Format(tjdatDate(1).Value, "yyyyMMdd") & "'"
                        ' The end bound adds one day and uses <, so orders at any time on the
                        ' chosen end day are included. An end date of the 31st becomes PO_DATE <
                        ' the 1st of the next month.
                        If tjdatDate(2).ValueIsDbNull = False Then strPOSQL &= " And PO_DATE < '" & Format(CDate(tjdatDate(2).Value).AddDays(1), "yyyyMMdd") & "'"
                    End If
                End If

                If mIndex = mEnquiries.poLineAnalysis Then
                    'Item 
                    intPOL = 16
                    ' When an item is chosen, a bracket opens so item and narrative are ORed. Item
                    ' 5 with text pen gives And (POL.ITEM_ID = 5 Or LOWER(POL.NARRATIVE) Like
                    ' LOWER('%pen%')). Narrative alone gives a plain And condition. The closing
                    ' bracket below uses the same test, so the two must stay matched.
                    If tjcboItem.SelectedValue IsNot Nothing Then strPOSQL &= " And (POL.ITEM_ID = " & tjcboItem.SelectedValue

                    'Narrative
                    If tjtxtNarrative.Text.Trim.Length > 0 Then
                        If tjcboItem.SelectedValue IsNot Nothing Then strPOSQL &= " Or " Else strPOSQL &= " And "
                        ' Substring match on the trimmed narrative text without regard to case,
                        ' which can appear anywhere in the line narrative.
                        strPOSQL &= "LOWER(POL.NARRATIVE) Like LOWER('%" & DBString(tjtxtNarrative.Text.Trim) & "%')"
                    End If

                    If tjcboItem.SelectedValue IsNot Nothing Then strPOSQL &= ")"


                    'Project 
                    intPOL = 17
                    If tjcboProject.SelectedValue IsNot Nothing Then strPOSQL &= " And POL.PROJECT = '" & tjcboProject.SelectedValue & "'"

                    intPOL = 18
                    'Based on invoices amount
                    If tjcboInvAmount.SelectedValue IsNot Nothing Then

                        ' Codes 1 to 4 compare matched value against ordered or received value;
                        ' any other selected code adds no condition.
                        Select Case tjcboInvAmount.SelectedValue
                            Case 1
                                'Match value > ordered value
                                strPOSQL &= " And POL.MATCHED_VALUE > POL.ORDERED_VALUE"
                            Case 2
                                'Match value <> ordered value
                                strPOSQL &= " And POL.MATCHED_VALUE <> POL.ORDERED_VALUE"
                            Case 3
                                'Match value > received value
                                strPOSQL &= " And POL.MATCHED_VALUE > POL.RECEIVED_VALUE"
                            Case 4
                                'Match value <> received value
                                strPOSQL &= " And POL.MATCHED_VALUE <> POL.RECEIVED_VALUE"
                        End Select

                    End If


                    'Unit price.
                    If tjnoValueFrom.ValueIsDbNull = False And tjnoValueTo.ValueIsDbNull = False Then
                        ' The unit price range applies only when both ends are filled in; a single
                        ' bound is ignored. Both ends are inclusive.
                        strPOSQL &= " And POL.UNIT_PRICE >= " & tjnoValueFrom.Value & " And POL.UNIT_PRICE <= " & tjnoValueTo.Value
                    End If
                ElseIf mIndex = mEnquiries.poHousekeeping Then
                    'parameter is set in Housekeeping, only if view is 'Housekeeping'

                    intPOL = 19
                    'View purch orders/grns for selected account which have been sent for housekeeping as a result of invoice status change...
                    If Len(Trim(mstrInvStatusChangedIds)) > 0 Then
                        ' Brackets the whole existing condition and ORs in the listed order ids,
                        ' so orders sent back for housekeeping appear whatever the other filters
                        ' say. The result reads WHERE (PO.COMPANY = ... AND ...) OR
                        ' (Purch_Order_Id in (...)). This works because WHERE PO.COMPANY appears
                        ' only once in the statement, at the company filter.
                        strPOSQL = strPOSQL.Replace("WHERE PO.COMPANY", "WHERE (PO.COMPANY")
                        strPOSQL &= ") OR (Purch_Order_Id in (" & mstrInvStatusChangedIds & "))"
                    End If
                End If

            End If

            intPOL = 20
            ' Records the start time before the query is sent.
            mdatSearchStarted = Now()
            ' The built statement passes through SQLSpecificDB before mDB runs it.
            Dim dvPOs As DataView = mDB.GetView(SQLSpecificDB(strPOSQL), True)
            Application.DoEvents()

            'Has the user cancelled in mid flow?
            If mblnSearchCancelled = False Then

                intPOL = 21
                With fgData
                    ' Redraw stays off while the data source, captions and styles change, and is
                    ' turned on again near the end of the block.
                    .Redraw = False

                    .DataSource = dvPOs
                    Application.DoEvents() 'This allows the legends (Totals etc.) to be updated

                    intPOL = 22
                    ' The default sort, newest orders first, applies only when no sort is kept
                    ' from an earlier run. Line analysis adds the line id so an order's lines stay
                    ' in sequence.
                    If mstrSort.Length = 0 Then
                        mstrSort = "PO_DATE Desc, PO_NUMBER Desc"
                        If mIndex = mEnquiries.poLineAnalysis Then mstrSort &= ", PURCH_ORDER_LINE_ID Asc"
                    End If

                    'SortData internally refreshes the data view to take account of the latest sort order
                    SortData()

                    intPOL = 23
                    ' Line analysis uses three fixed rows. Row 0 holds group headings, row 1 holds
                    ' Ordered/Fulfilled group captions and merged column captions, and row 2 holds
                    ' Qty/Price/Value sub-captions. The first 14 columns stay frozen while
                    ' scrolling. Loop 303 runs 0 To Fixed-2, so rows 0 and 1 allow merging.
                    ' intStart is reused as a loop counter, so it must be reset to 1 after the
                    ' loops.
                    intStart = 0 : intEnd = 0
                    If mIndex = mEnquiries.poLineAnalysis Then
                        .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
                        .Rows.Fixed = 3
                        .Cols.Frozen = 14
                        For intStart = 0 To .Rows.Fixed - 2
                            .Rows(intStart).AllowMerging = True
                        Next
                        For intStart = 0 To .Cols.Count - 1
                            .Cols(intStart).AllowMerging = True
                        Next
                        intStart = 1 : intEnd = 2
                    End If


                    intPOL = 24
                    strStep = "PURCH_ORDER_ID"
                    .Cols(strStep).Visible = False

                    strStep = "PO_NUMBER"
                    ' Each caption is written to every header cell from intStart to intEnd in the
                    ' column. In line analysis, rows 1 and 2 then hold the same text and merge
                    ' vertically into one caption.
                    crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                    crA.Data = LGS("fennofenPONo", "PO No.")


                    strStep = "PO_DATE"
                    ' Date columns use the current thread culture's short date pattern.
                    .Cols(.Cols.Item(strStep).Index).Format = System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
                    crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                    crA.Data = LGS("fennofenPODate", "PO Date")

                    strStep = "LONG_TERM_CONTRACT_START"
                    ' The contract start column is hidden but still formatted and captioned, so it
                    ' is ready if shown.
                    .Cols(.Cols.Item(strStep).Index).Visible = False
                    .Cols(.Cols.Item(strStep).Index).Format = System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
                    crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                    crA.Data = LGS("fennofenLongTerm", "Long-term") & " - " & LGS("litStartDate", "Start Date")

                    strStep = "LONG_TERM_CONTRACT_END"
                    .Cols(.Cols.Item(strStep).Index).Format = System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
                    crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                    crA.Data = LGS("fennofenLongTerm", "Long-term")


                    strStep = "DELIVERY_ADDRESS_NAME"
                    crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                    crA.Data = LGS("fennofenLocation", "Location")

                    strStep = "BUYER_NAME"
                    ' Buyer and authoriser are selected in every mode but are hidden in line
                    ' analysis.
                    If mIndex <> mEnquiries.poLineAnalysis Then
                        crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                        crA.Data = LGS("fennofenBuyer", "Buyer")
                    Else
                        .Cols(strStep).Visible = False
                    End If

                    strStep = "AUTHORISER_NAME"
                    If mIndex <> mEnquiries.poLineAnalysis Then
                        crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                        crA.Data = LGS("fennofenAuthoriser", "Authoriser")
                    Else
                        .Cols(strStep).Visible = False
                    End If

                    strStep = "SUPPLIER_NAME"
                    crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                    crA.Data = LGS("fennofenSupplier", "Supplier")

                    strStep = "SUPPLIER_ACCOUNT"
                    crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                    crA.Data = LGS("fennofenAccount", "Account")

                    strStep = "EXPENSE_TYPE_NAME"
                    crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                    crA.Data = LGS("fennofenExpenseType", "Expense Type")

                    strStep = "CURRENCY_CODE"
                    .Cols(.Cols.Item(strStep).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                    crA.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    crA.Data = LGS("fennofenCurrencyShort", "Curr")

                    strStep = "ORDERED_VALUE"
                    ' Money format puts negatives in brackets, so -1234.5 shows as (1,234.50).
                    .Cols(.Cols.Item(strStep).Index).Format = "###,##0.00;(###,##0.00)"
                    .Cols(.Cols.Item(strStep).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                    crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                    crA.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                    crA.Data = LGS("fennofenOrdered", "Ordered")

                    If mIndex <> mEnquiries.poLineAnalysis Then
                        strStep = "FULFILLED_VALUE"
                        .Cols(.Cols.Item(strStep).Index).Format = "###,##0.00;(###,##0.00)"
                        .Cols(.Cols.Item(strStep).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                        crA.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        crA.Data = LGS("fennofenFulfilled", "Fulfilled")

                        strStep = "INVOICES_APP"
                        .Cols(.Cols.Item(strStep).Index).Format = "###,##0.00;(###,##0.00)"
                        .Cols(.Cols.Item(strStep).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                        crA.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        crA.Data = LGS("fennofenInvoicesApprovedShort", "Inv. Approved")

                        strStep = "INVOICES_DIFF"
                        .Cols(.Cols.Item(strStep).Index).Format = "###,##0.00;(###,##0.00)"
                        .Cols(.Cols.Item(strStep).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                        crA.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        crA.Data = LGS("fennofenInvoiceDifferenceShort", "Inv. Difference")

                        strStep = "INVOICES_REG"
                        .Cols(.Cols.Item(strStep).Index).Format = "###,##0.00;(###,##0.00)"
                        .Cols(.Cols.Item(strStep).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                        crA.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        crA.Data = LGS("fennofenInvoicesRegisteredShort", "Inv.Registered")
                    End If

                    strStep = "PO_Status_Name"
                    crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                    crA.Data = LGS("litStatus", "Status")

                    If mIndex <> mEnquiries.poLineAnalysis Then
                        strStep = "FIRST_FULFILMENT_DATE"
                        .Cols(.Cols.Item(strStep).Index).Format = System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
                        crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                        crA.Data = LGS("fennofenFulfilmentDateFirst", "First Fulfilment")

                        strStep = "LAST_FULFILMENT_DATE"
                        .Cols(.Cols.Item(strStep).Index).Format = System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
                        crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                        crA.Data = LGS("fennofenFulfilmentDateLast", "Last Fulfilment")
                    End If

                    strStep = "PAID"
                    .Cols(.Cols.Item(strStep).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(.Cols.Item(strStep).Index).ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
                    crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                    crA.Data = LGS("fennofenPaid", "Paid")

                    strStep = "Invoice_Status_Name"
                    crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                    crA.Data = LGS("fennofenInvoice", "Invoice")

                    If mIndex <> mEnquiries.poLineAnalysis Then
                        strStep = "LAST_INVOICE_DATE"
                        .Cols(.Cols.Item(strStep).Index).Format = System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
                        crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                        crA.Data = LGS("fennofenLastInvoice", "Last Invoice")

                        strStep = "SUPPLIER_REF"
                        crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                        crA.Data = LGS("fennofenSupplierReferenceShort", "Supp. Ref")
                    Else
                        ' These columns are hidden in line analysis, but LAST_INVOICE_DATE must
                        ' stay in the result because it ends the row 0 Purchase Order heading
                        ' range below.
                        strStep = "LAST_INVOICE_DATE"
                        .Cols(strStep).Visible = False
                        strStep = "SUPPLIER_REF"
                        .Cols(strStep).Visible = False
                        strStep = "PURCH_ORDER_LINE_ID"
                        .Cols(strStep).Visible = False

                        strStep = "NARRATIVE"
                        crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                        crA.Data = LGS("fennofenDescription", "Description")

                        strStep = "SUPPLIER_CODE"
                        crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                        crA.Data = LGS("fennofenSuppliersCode", "Suppliers Code")

                        ' Only row intEnd gets this sub-caption. Row 1 gets the Ordered heading
                        ' that spans Qty, Price and Value. Quantities show no decimals, so 1500
                        ' shows as 1,500.
                        strStep = "Ordered_Qty"
                        .Cols(.Cols.Item(strStep).Index).Format = "###,##0;(###,##0)"
                        .Cols(.Cols.Item(strStep).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        crA = .GetCellRange(intEnd, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                        crA.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        crA.Data = LGS("fennofenQuantityShort", "Qty")

                        strStep = "Unit_Price"
                        .Cols(.Cols.Item(strStep).Index).Format = "###,##0.00;(###,##0.00)"
                        .Cols(.Cols.Item(strStep).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        crA = .GetCellRange(intEnd, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                        crA.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        crA.Data = LGS("fennofenPrice", "Price")

                        strStep = "POL_Ordered_Value"
                        .Cols(.Cols.Item(strStep).Index).Format = "###,##0.00;(###,##0.00)"
                        .Cols(.Cols.Item(strStep).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        crA = .GetCellRange(intEnd, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                        crA.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        crA.Data = LGS("fennofenValue", "Value")

                        ' Writes the same group caption across row 1 from Ordered_Qty to
                        ' POL_Ordered_Value; merging on row 1 shows it as one heading above the
                        ' three sub-captions.
                        crA = .GetCellRange(intStart, .Cols("Ordered_Qty").Index, intStart, .Cols("POL_Ordered_Value").Index)
                        crA.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                        crA.Data = LGS("fennofenOrdered", "Ordered")


                        strStep = "Received_Qty"
                        .Cols(.Cols.Item(strStep).Index).Format = "###,##0;(###,##0)"
                        .Cols(.Cols.Item(strStep).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        crA = .GetCellRange(intEnd, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                        crA.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        crA.Data = LGS("fennofenQuantityShort", "Qty")

                        strStep = "Received_Value"
                        .Cols(.Cols.Item(strStep).Index).Format = "###,##0.00;(###,##0.00)"
                        .Cols(.Cols.Item(strStep).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        crA = .GetCellRange(intEnd, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                        crA.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        crA.Data = LGS("fennofenValue", "Value")

                        ' Fulfilled group heading over the received quantity and value columns,
                        ' built the same way as the Ordered heading.
                        crA = .GetCellRange(intStart, .Cols("Received_Qty").Index, intStart, .Cols("Received_Value").Index)
                        crA.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                        crA.Data = LGS("fennofenFulfilled", "Fulfilled")

                        strStep = "Matched_Value"
                        .Cols(.Cols.Item(strStep).Index).Format = "###,##0.00;(###,##0.00)"
                        .Cols(.Cols.Item(strStep).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                        crA.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        crA.Data = LGS("fennofenInvoicesApprovedShort", "Inv. Approved")

                        strStep = "PO_Line_Status_Name"
                        crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                        crA.Data = LGS("litStatus", "Status")

                        strStep = "PO_Line_Matching_Status_Name"
                        crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                        crA.Data = LGS("fennofenInvoice", "Invoice")

                        strStep = "NOMINAL"
                        crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                        crA.Data = LGS("fennofenNominal", "Nominal")
                        strStep = "PROJECT"
                        crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                        crA.Data = LGS("fennofenProject", "Project")

                        strStep = "COST_CENTRE"
                        crA = .GetCellRange(intStart, .Cols.Item(strStep).Index, intEnd, .Cols.Item(strStep).Index)
                        crA.Data = LGS("fennofenCostCentre", "Cost Centre")

                        ' Row 0 group headings are placed by column position, so they depend on
                        ' the SELECT order: order columns run from PO_NUMBER to LAST_INVOICE_DATE,
                        ' and line columns from NARRATIVE to COST_CENTRE.
                        crA = .GetCellRange(0, .Cols("PO_NUMBER").Index, 0, .Cols("LAST_INVOICE_DATE").Index)
                        crA.Data = LGS("fennofenPurchaseOrder", "Purchase Order")

                        crA = .GetCellRange(0, .Cols("NARRATIVE").Index, 0, .Cols("COST_CENTRE").Index)
                        crA.Data = LGS("fennofenOrderLines", "Order Lines")

                    End If

                    intPOL = 25
                    strStep = ""
                    ' Sizing runs after the captions are written so header text counts towards the
                    ' widths; the caps below then limit the widest text columns.
                    .AutoSizeRows()
                    .AutoSizeCols()

                    intPOL = 26
                    If .Cols(.Cols.Item("DELIVERY_ADDRESS_NAME").Index).Width > 100 Then .Cols(.Cols.Item("DELIVERY_ADDRESS_NAME").Index).Width = 100
                    If .Cols(.Cols.Item("SUPPLIER_NAME").Index).Width > 150 Then .Cols(.Cols.Item("SUPPLIER_NAME").Index).Width = 150
                    If .Cols(.Cols.Item("EXPENSE_TYPE_NAME").Index).Width > 150 Then .Cols(.Cols.Item("EXPENSE_TYPE_NAME").Index).Width = 150
                    If mIndex = mEnquiries.poLineAnalysis Then
                        If .Cols(.Cols.Item("NARRATIVE").Index).Width > 300 Then .Cols(.Cols.Item("NARRATIVE").Index).Width = 300

                        intPOL = 27
                        ' Shades every other data row inside the frozen columns with the grid's
                        ' alternate back colour. With three fixed rows the loop starts at row 4
                        ' and steps by 2 up to the second-to-last row.
                        Dim sr As C1.Win.C1FlexGrid.CellStyle = .Styles.Add("altFrozen")
                        sr.BackColor = .Styles.Alternate.BackColor
                        Dim x As Integer
                        Dim y As Integer

                        For x = .Rows.Fixed + 1 To .Rows.Count - 2 Step 2
                            For y = 0 To .Cols.Frozen - 1
                                .SetCellStyle(x, y, sr)
                            Next
                        Next
                    ElseIf mIndex = mEnquiries.poHousekeeping Then
                        intPOL = 28
                        ' Housekeeping shows rows in dark grey when Invoices_Reg has any text
                        ' after CNullStr or the order is not fulfilled. A negative invoice
                        ' difference shows in red.
                        Dim srNoEdit As C1.Win.C1FlexGrid.CellStyle = .Styles.Add("noEdit")
                        srNoEdit.ForeColor = Color.DarkGray
                        Dim srInvDiff As C1.Win.C1FlexGrid.CellStyle = .Styles.Add("InvDiff")
                        srInvDiff.ForeColor = Color.Red

                        ' These status columns are hidden but still read for each row in the loop
                        ' below.
                        .Cols("PO_STATUS").Visible = False
                        .Cols("PO_MATCHING_STATUS").Visible = False
                        Dim r As Integer
                        For r = .Rows.Fixed To .Rows.Count - 1
                            If Len(CNullStr(.Rows(r)("Invoices_Reg"))) > 0 Or .Rows(r)("PO_Status") <> PurchaseOrderStatuses.posFulfilled Then
                                crA = .GetCellRange(r, 0, r, .Cols.Count - 1)
                                crA.Style = srNoEdit
                            End If
                            ' The red style is applied after the grey row style, so a negative
                            ' difference still shows red on a greyed row.
                            If CStrToCur(.Rows(r)("Invoices_Diff")) < 0 Then
                                crA = .GetCellRange(r, .Cols("Invoices_Diff").Index)
                                crA.Style = srInvDiff
                            End If
                        Next
                    End If

                    intPOL = 29
                    ' Row and Col of -1 leave the grid with no current cell after loading.
                    .Row = -1
                    .Col = -1
                    .Redraw = True

                    Dim intRows As Integer = dvPOs.ToTable().Rows.Count

                    .ShowCell(.Row, .Col)
                    Application.DoEvents()

                    ' Clears the cancel flag after a completed run so the next search starts
                    ' fresh.
                    mblnSearchCancelled = False

                    intPOL = 30
                    ' Export is only enabled when the search found rows.
                    Me.btnExport.Enabled = (dvPOs.ToTable.Rows.Count > 0)

                    If dvPOs.ToTable.Rows.Count > 0 Then
                        ' The %1 in the message is filled with the row count.
                        Me.lblRecordCount.Text = LGS("MsgSearchComplete", "Search complete, %1 record(s) found.", , dvPOs.ToTable.Rows.Count)
                    Else
                        Me.lblRecordCount.Text = LGS("MsgNoRecords", "No records found.")
                    End If

                    ' Keeps the count label right-aligned 10 pixels to the left of the Export
                    ' button, whatever the text length.
                    Me.lblRecordCount.Left = Me.btnExport.Left - Me.lblRecordCount.Width - 10
                    Me.lblRecordCount.Visible = True

                    With c1tabData
                        ' The first tab caption is its Tag plus the row count; for example, Tag
                        ' Orders with 25 rows gives Orders (25). The other tabs are disabled, tab
                        ' 3's count is reset to 0, and the first tab is selected.
                        .TabPages(0).Text = .TabPages(0).Tag & " (" & dvPOs.ToTable.Rows.Count & ")"
                        .TabPages(1).Enabled = False
                        .TabPages(2).Enabled = False
                        .TabPages(3).Enabled = False
                        .TabPages(3).Text = .TabPages(3).Tag & " (0)"
                        .TabPages(4).Enabled = False
                        .SelectedIndex = 0
                    End With

                End With
            End If

            intPOL = 31
            'Has the user cancelled in mid flow?
            If mblnSearchCancelled = True Then
                mblnSearchCancelled = False
            Else
                pnlData.Visible = True
            End If

            RefreshData = True

        Catch Ex As Exception
            ' Adds the failed stage, the database timing and the column key to the exception data
            ' before it is shown, so the report points at where the search stopped.
            If intPOL > 0 Then Ex.Data.Add("TJ_Step", intPOL)
            If Not mDB Is Nothing Then Ex.Data.Add("TJ_MS", mDB.TotalMS)
            If strStep.Length > 0 Then Ex.Data.Add("TJ_ColKey", strStep)

            MsgBoxTJ(LGS("msgErrorSearching", "An error occurred whilst searching."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , Ex)

        End Try

        ' Runs after both success and failure: it clears the status text, turns the search buttons
        ' back on, disables Stop and restores the cursor.
        RaiseEvent StatusChange("")

        btnNewSearch.Enabled = True
        btnSearchNow.Enabled = True
        btnStop.Enabled = False
        Me.Cursor = Cursors.Default

    End Function

End Class
