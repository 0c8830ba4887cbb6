Imports C1.Win.C1FlexGrid
Public Class ucFennofenOrderLines
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Id of the purchase order being shown. Only the Index 4 call of RefreshData sets it, and
    ''' every query in RefreshData binds this field rather than its PurchOrderId argument.
    ''' </summary>
    Dim mPurchOrderId As Integer
    ''' <summary>
    ''' Invoice whose matched lines fill fgData_3. It is set from the selected row of fgData_2,
    ''' reset to 0 each time fgData_2 is reloaded, and bound as the second parameter of the Index 3
    ''' query.
    ''' </summary>
    Dim mFennofenInvoiceId As Integer
    ''' <summary>
    ''' Number of order lines from the last Index 0 load, counted from the query result, so the
    ''' grand-total row the grid adds is not included.
    ''' </summary>
    Dim mintRowCount As Integer = 0
    ''' <summary>
    ''' Created in Initialised. RefreshData with Index 0 to 3 calls it, so Initialised must run
    ''' before any of those loads; the Index 4 path does not touch it.
    ''' </summary>
    Dim mDB As clsFennofenDBHandler
    ''' <summary>
    ''' Returns the current user's company number; RefreshData uses it to look up the currency shown
    ''' in the order-lines total caption.
    ''' </summary>
    Friend ReadOnly Property ZENVIVIACompany(Optional ByVal CaptionRight As Boolean = False) As String
        Get
            Return gApp.CurrentFMAUser.Company.Number
        End Get
    End Property
    ''' <summary>
    ''' Caption for this panel's message boxes; with AccessibleDescription "Order Lines" it gives
    ''' "ZENVIVIA-Fennofen [Order Lines]".
    ''' </summary>
    Friend ReadOnly Property Title As String
        Get
            Return "ZENVIVIA-Fennofen [" & Me.AccessibleDescription & "]"
        End Get
    End Property
    Friend ReadOnly Property RowCount As Integer
        Get
            Return mintRowCount
        End Get
    End Property
    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Splits the area below the header between the order-lines panel and the tabbed panel, then
    ''' sizes the grid and tab control inside them.
    ''' </summary>
    Private Sub Me_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        ' Any error while sizing is skipped, and the remaining statements still run.
        On Error Resume Next
        With pnlData
            .Width = Me.Width
            ' The space under the header is split evenly. For example, a 664-pixel control with
            ' the 80-pixel header gives (664 - 80) / 2 = 292 for each panel; the Double result is
            ' rounded when stored in the Integer Height.
            .Height = (Me.Height - fennofenOrderHeader.Height) / 2
            ' Lets pending layout messages run so the docked panels have their new sizes before
            ' the grids are sized from them.
            Application.DoEvents()
            fgData(0).Width = .Width - 20
            ' Leaves 10 pixels below the grid: with the panel at 292 and the grid's top at 11, the
            ' grid becomes 292 - 11 - 10 = 271 high.
            fgData(0).Height = .Height - fgData(0).Top - 10
        End With
        With pnlData_0
            .Width = Me.Width
            ' The lower panel is given the same height as the upper one, so both halves stay
            ' equal.
            .Height = pnlData.Height
            Application.DoEvents()
            c1tabData.Width = .Width
            ' The tab control fills the panel below its 10-pixel top offset, for example 292 - 10
            ' = 282.
            c1tabData.Height = .Height - c1tabData.Top
        End With

    End Sub
    ''' <summary>
    ''' Sizes the grids on the two tab pages. pnlData is not handled here, because Me_Resize sizes
    ''' its grid.
    ''' </summary>
    Private Sub pnlData_Resize(sender As Object, e As EventArgs) Handles pnlData_1.Resize, pnlData_2.Resize
        On Error Resume Next
        With CType(sender, Panel)
            Dim intIndex As Integer = 1
            If .Equals(pnlData_1) Then
                fgData(intIndex).Width = .Width - 20
                fgData(intIndex).Height = .Height - fgData(intIndex).Top - 10
            Else
                intIndex = 2
                ' The Invoices page holds two grids side by side, each half the width left after
                ' 25 pixels of margins. With a 911-pixel panel, (911 - 25) / 2 = 443 for each
                ' grid.
                fgData(intIndex).Width = (.Width - 25) / 2
                fgData(intIndex).Height = .Height - fgData(intIndex).Top - 10
                intIndex = 3
                ' fgData_3 copies fgData_2's top, height and width and sits 10 pixels to its
                ' right. With 443-pixel grids it starts at 463 and ends at 906, so only fgData_2's
                ' sizing needs changing to move both.
                fgData(intIndex).Top = fgData(intIndex - 1).Top
                fgData(intIndex).Left = fgData(intIndex - 1).Width + 20
                fgData(intIndex).Height = fgData(intIndex - 1).Height
                fgData(intIndex).Width = fgData(intIndex - 1).Width
            End If
        End With
    End Sub
    ''' <summary>
    ''' Prepares the panel once before any data is loaded. It returns True on success; on failure it
    ''' shows a message and returns the default False.
    ''' </summary>
    Friend Function Initialised() As Boolean
        Try
            SetBackColour(Me)
            ' RefreshData's queries use this handler, so they depend on this line having run.
            mDB = New clsFennofenDBHandler
            With c1tabData
                .TabPages(0).Text = LGS("fennofenProgress", "Progress")
                ' The plain caption is kept in Tag because RefreshData rebuilds the caption from
                ' Tag with counts appended. Building from Text instead would stack the counts on
                ' every reload.
                .TabPages(0).Tag = .TabPages(0).Text
                .TabPages(1).Text = LGS("fennofenInvoices", "Invoices")
                .TabPages(1).Tag = .TabPages(1).Text
            End With
            ' Sizes the panels and grids for the current control size without waiting for a Resize
            ' event.
            Me_Resize(Me, Nothing)
            Initialised = True
            Exit Function
        Catch ex As Exception
            MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex)
        End Try
    End Function
    ''' <summary>
    ''' Index picks the target. 4 fills the header from Array and stores PurchOrderId. 0 loads the
    ''' order lines into fgData_0, 1 loads the notes into fgData_1, 2 loads the matched invoices
    ''' into fgData_2, and 3 loads the selected invoice's lines into fgData_3. Each successful load
    ''' of 0, 1 or 2 calls the next index, so one Index 0 call refreshes all four grids. It returns
    ''' True on success, or the default False after the error message.
    ''' </summary>
    Friend Function RefreshData(Optional ByVal PurchOrderId As Integer = 0, Optional Array() As String = Nothing, Optional Index As Integer = 0) As Boolean
        ' Records how far the method got; the Catch block attaches it to the exception so a report
        ' shows which stage failed.
        Dim lngStep As Integer = 0
        Dim strColKey As String = ""
        Dim rgeCell As C1.Win.C1FlexGrid.CellRange = New C1.Win.C1FlexGrid.CellRange
        Try
            lngStep = 1
            ' The header path needs no database. Array must hold at least nine values, in the
            ' order of the header properties below.
            If Index = 4 Then
                mPurchOrderId = PurchOrderId
                fennofenOrderHeader.PONumber = Array(0)
                fennofenOrderHeader.PODate = Array(1)
                fennofenOrderHeader.OrderLocation = Array(2)
                fennofenOrderHeader.OrderSupplier = Array(3)
                fennofenOrderHeader.OrderBuyer = Array(4)
                fennofenOrderHeader.OrderAuthoriser = Array(5)
                fennofenOrderHeader.OrderStatus = Array(6)
                fennofenOrderHeader.OrderInvoice = Array(7)
                fennofenOrderHeader.LongTermContract = Array(8)
                Return True
            End If
            Dim strSQL As String = "SELECT "
            If Index = 0 Then
                ' The lines load is skipped when the argument equals the stored order id. The
                ' query below binds mPurchOrderId, the id stored by the Index 4 call.
                If mPurchOrderId = PurchOrderId Then Return True
                lngStep = 2
                strSQL &= " POL.NARRATIVE, POL.SUPPLIER_CODE"
                strSQL &= ",POL.Ordered_Qty, POL.Unit_Price, POL.Ordered_Value"
                strSQL &= ",POL.Received_Qty, POL.Received_Value"
                ' The quantity still to come is ordered minus received, with a missing value
                ' counted as 0. It becomes NULL, shown as a blank cell, when nothing is
                ' outstanding. For example, 10 ordered and 4 received gives 6; 5 ordered and 5
                ' received gives NULL.
                strSQL &= ",Case When IsNull(Ordered_Qty, 0) - IsNull(Received_Qty, 0) = 0 Then Null Else IsNull(Ordered_Qty, 0) - IsNull(Received_Qty, 0) End as Qty_To_Follow, POL.Matched_Value"
                strSQL &= ",EXPENSE_TYPE_NAME"
                ' Inserts a dot after the first character and keeps the next six characters, so
                ' "1234567" shows as "1.234567". Characters after the seventh are dropped.
                strSQL &= ",Case When POL.NOMINAL Is Null Then Null Else Substring(POL.NOMINAL,1,1) + '.' + Substring(POL.NOMINAL,2,6) End As NOMINAL, POL.PROJECT, POL.COST_CENTRE"
                strSQL &= " FROM FENNOFEN.PURCH_ORDER_LINES POL LEFT JOIN FENNOFEN.EXPENSE_TYPES ET On ET.EXPENSE_TYPE_ID = POL.EXPENSE_TYPE_ID"
                strSQL &= " WHERE PURCH_ORDER_ID=?"
                strSQL &= " ORDER BY POL.PURCH_ORDER_LINE_ID Asc"
                ' Parameter values are set in the same order as the ? markers in the SQL.
                mDB.ResetData()
                mDB.SetData("@Purch_Order_Id", mPurchOrderId)
            ElseIf Index = 1 Then
                lngStep = 3
                strSQL &= " U.Full_Name as Updated_BY, UL.Updated_At, N.Note_Type,"
                ' Note type codes 400 to 404 are turned into localized labels inside the SQL.
                ' Because the label text is put directly into a string literal, each single quote
                ' is doubled.
                strSQL &= "CASE N.NOTE_TYPE WHEN " & FennofenNoteTypes.ntPOGeneral & " THEN '" & LGS("fennofenGeneral", "General").Replace("'", "''") & "' WHEN " & FennofenNoteTypes.ntPOAuthorisation & " THEN '" & LGS("fennofenAuthorisation", "Authorisation").Replace("'", "''") & "' WHEN " & FennofenNoteTypes.ntPOFulfilment & " THEN '" & LGS("fennofenFulfilment", "Fulfilment").Replace("'", "''") & "' WHEN " & FennofenNoteTypes.ntPOInvoiceMatching & " THEN '" & LGS("fennofenInvoiceMatching", "Invoice Matching").Replace("'", "''") & "' WHEN " & FennofenNoteTypes.ntPOProgress & " THEN '" & LGS("fennofenProgress", "Progress").Replace("'", "''") & "' ELSE NULL END as NOTE_TYPE_NAME, N.NOTE"
                strSQL &= " FROM FENNOFEN.Purch_Order_Notes PON JOIN FENNOFEN.NOTES N On PON.Note_ID = N.Note_ID JOIN FENNOFEN.Update_Log UL On N.Update_ID = UL.Update_ID LEFT JOIN FENNOFEN.USERS U On U.User_Id = UL.Updated_BY WHERE PON.Purch_Order_ID=? And Note_Type >=? And Note_Type <=? ORDER BY N.Note_ID Asc"
                mDB.ResetData()
                mDB.SetData("@Purch_Order_Id", mPurchOrderId)
                ' The two type parameters bound the inclusive Note_Type range, from ntPOGeneral up
                ' to ntPOProgress.
                mDB.SetData("@Note_Type_From", FennofenNoteTypes.ntPOGeneral)
                mDB.SetData("@Noet_Type_Upto", FennofenNoteTypes.ntPOProgress)
            ElseIf Index = 2 Then
                lngStep = 4
                ' Innermost query: every matched line of this order, taken from the matching view.
                strSQL &= " FENNOFEN_INVOICE_ID, STATUS, UPDATED_AT, VOUCHER_NUMBER, VOUCHER_DATE, FULL_NAME, REFERENCE, BOOK_TEXT,
                            LINE_MATCHED_AMOUNT, INV_STATUS
                            FROM FENNOFEN.V_PURCH_ORDER_MATCHING
                            WHERE (PURCH_ORDER_ID = ?)"
                ' Wraps the first query to give one row per invoice, with LINE_MATCHED_AMOUNT
                ' summed over that invoice's lines matched to this order.
                strSQL = "SELECT FENNOFEN_INVOICE_ID, STATUS, UPDATED_AT, VOUCHER_NUMBER, VOUCHER_DATE, FULL_NAME, REFERENCE, BOOK_TEXT,
                            SUM(LINE_MATCHED_AMOUNT) as LINE_MATCHED_AMOUNT, INV_STATUS FROM (" & strSQL & ") POM
                            GROUP BY FENNOFEN_INVOICE_ID, STATUS,INV_STATUS, UPDATED_AT, VOUCHER_NUMBER, VOUCHER_DATE, FULL_NAME,REFERENCE, BOOK_TEXT"
                ' Outer query: adds APPROVED and AMOUNT_NET from the invoice table. It left-joins
                ' a count of EUROBS.ESPG04D rows per voucher key, built by joining COMPANY,
                ' ACCOUNT, VOUCHER_GROUP and VOUCHER_NUMBER. PAID gets NCHAR(10003) when that
                ' count is 0 or absent and INV_STATUS is 10; otherwise PAID is empty. Only the
                ' innermost ? needs a value.
                strSQL = "SELECT V.FENNOFEN_INVOICE_ID, V.STATUS, V.FULL_NAME, V.UPDATED_AT, V.VOUCHER_NUMBER, V.VOUCHER_DATE, V.REFERENCE, V.BOOK_TEXT, 
                            IM.APPROVED, IM.AMOUNT_NET, V.LINE_MATCHED_AMOUNT, 
                            CASE WHEN IsNull(OPEN_ITEMS,0)=0 AND INV_STATUS = 10 THEN NCHAR(" & 10003 & ") ELSE '' END as PAID 
                            FROM (" & strSQL & ") V JOIN FENNOFEN.ZENVIVIA_INVOICES AS IM ON IM.FENNOFEN_INVOICE_ID = V.FENNOFEN_INVOICE_ID
                            LEFT JOIN (Select G04_DBKEY, SERIAL_VOU_NO, COUNT(*) as OPEN_ITEMS From EUROBS.ESPG04D Group By G04_DBKEY, SERIAL_VOU_NO) D 
                                ON D.G04_DBKEY = IM.COMPANY + IM.ACCOUNT + IM.VOUCHER_GROUP + IM.VOUCHER_NUMBER And D.SERIAL_VOU_NO = IM.ZENVIVIA_ACCOUNT_INVOICE_ID
                            ORDER BY V.VOUCHER_NUMBER, V.UPDATED_AT"
                mDB.ResetData()
                mDB.SetData("@Purch_Order_Id", mPurchOrderId)
            ElseIf Index = 3 Then
                lngStep = 5
                ' Two parameters in marker order: the order id, then the invoice chosen in
                ' fgData_2.
                strSQL &= " VOUCHER_NUMBER, LINE_MATCHED_AMOUNT, NARRATIVE From FENNOFEN.V_PURCH_ORDER_MATCHING Where PURCH_ORDER_ID=? And FENNOFEN_INVOICE_ID=? Order By PURCH_ORDER_LINE_ID Desc"
                mDB.ResetData()
                mDB.SetData("@Purch_Order_Id", mPurchOrderId)
                mDB.SetData("@Fennofen_Invoice_Id", mFennofenInvoiceId)
            End If
            lngStep = 6
            Dim dvwDetails As DataView = mDB.GetView(strSQL, False)
            With fgData(Index)
                lngStep = 7
                ' Painting stays off while headers, formats and totals are applied; it is switched
                ' back on after autosizing.
                .Redraw = False
                .DataSource = dvwDetails
                Application.DoEvents()
                If Index = 0 Then
                    lngStep = 8
                    Dim y As Integer = 0
                    Dim x As Integer = 0
                    ' fgData_0 has two fixed header rows. Merging is enabled on them and on every
                    ' column, so a header cell given the same text in both rows is drawn as one
                    ' cell.
                    For y = 0 To .Rows.Fixed - 1
                        .Rows(y).AllowMerging = True
                    Next
                    For y = 0 To .Cols.Count - 1
                        .Cols(y).AllowMerging = True
                    Next
                    y = 0
                    x = 1
                    strColKey = "NARRATIVE"
                    ' Headers for columns that have no group heading fill rows 0 and 1, so each
                    ' merges into one tall cell.
                    rgeCell = .GetCellRange(y, .Cols(strColKey).Index, x, .Cols(strColKey).Index)
                    rgeCell.Data = LGS("fennofenDescription", "Description")
                    strColKey = "SUPPLIER_CODE"
                    rgeCell = .GetCellRange(y, .Cols(strColKey).Index, x, .Cols(strColKey).Index)
                    rgeCell.Data = LGS("fennofenSuppliersCode", "Suppliers Code")
                    strColKey = "Ordered_Qty"
                    .Cols(.Cols(strColKey).Index).Format = "###,##0;(###,##0)"
                    .Cols(.Cols(strColKey).Index).TextAlign = TextAlignEnum.RightCenter
                    rgeCell = .GetCellRange(x, .Cols(strColKey).Index, x, .Cols(strColKey).Index)
                    rgeCell.StyleNew.TextAlign = TextAlignEnum.RightCenter
                    rgeCell.Data = LGS("fennofenQuantityShort", "Qty")
                    strColKey = "Unit_Price"
                    .Cols(.Cols(strColKey).Index).Format = "###,##0.00;(###,##0.00)"
                    .Cols(.Cols(strColKey).Index).TextAlign = TextAlignEnum.RightCenter
                    rgeCell = .GetCellRange(x, .Cols(strColKey).Index, x, .Cols(strColKey).Index)
                    rgeCell.StyleNew.TextAlign = TextAlignEnum.RightCenter
                    rgeCell.Data = LGS("fennofenPrice", "Price")
                    strColKey = "Ordered_Value"
                    .Cols(.Cols(strColKey).Index).Format = "###,##0.00;(###,##0.00)"
                    .Cols(.Cols(strColKey).Index).TextAlign = TextAlignEnum.RightCenter
                    rgeCell = .GetCellRange(x, .Cols(strColKey).Index, x, .Cols(strColKey).Index)
                    rgeCell.StyleNew.TextAlign = TextAlignEnum.RightCenter
                    rgeCell.Data = LGS("fennofenValue", "Value")
                    ' The "Ordered" group heading covers row 0 from Ordered_Qty to Ordered_Value.
                    ' This relies on those three columns being next to each other in the SELECT,
                    ' and the same holds for the Received pair below.
                    rgeCell = .GetCellRange(y, .Cols("Ordered_Qty").Index, y, .Cols("Ordered_Value").Index)
                    rgeCell.StyleNew.TextAlign = TextAlignEnum.CenterCenter
                    rgeCell.Data = LGS("fennofenOrdered", "Ordered")
                    strColKey = "Received_Qty"
                    .Cols(.Cols(strColKey).Index).Format = "###,##0;(###,##0)"
                    .Cols(.Cols(strColKey).Index).TextAlign = TextAlignEnum.RightCenter
                    rgeCell = .GetCellRange(x, .Cols(strColKey).Index, x, .Cols(strColKey).Index)
                    rgeCell.StyleNew.TextAlign = TextAlignEnum.RightCenter
                    rgeCell.Data = LGS("fennofenQuantityShort", "Qty")
                    strColKey = "Received_Value"
                    .Cols(.Cols(strColKey).Index).Format = "###,##0.00;(###,##0.00)"
                    .Cols(.Cols(strColKey).Index).TextAlign = TextAlignEnum.RightCenter
                    rgeCell = .GetCellRange(x, .Cols(strColKey).Index, x, .Cols(strColKey).Index)
                    rgeCell.StyleNew.TextAlign = TextAlignEnum.RightCenter
                    rgeCell.Data = LGS("fennofenValue", "Value")
                    rgeCell = .GetCellRange(y, .Cols("Received_Qty").Index, y, .Cols("Received_Value").Index)
                    rgeCell.StyleNew.TextAlign = TextAlignEnum.CenterCenter
                    rgeCell.Data = LGS("fennofenFulfilled", "Fulfilled")
                    strColKey = "QTY_TO_FOLLOW"
                    .Cols(.Cols(strColKey).Index).Format = "###,##0;(###,##0)"
                    .Cols(.Cols(strColKey).Index).TextAlign = TextAlignEnum.RightCenter
                    rgeCell = .GetCellRange(y, .Cols(strColKey).Index, x, .Cols(strColKey).Index)
                    rgeCell.StyleNew.TextAlign = TextAlignEnum.RightCenter
                    ' Each space in the label becomes a line break, so "Quantity To Follow" shows
                    ' on three lines in the merged header.
                    rgeCell.Data = LGS("fennofenQuantityToFollow", "Quantity To Follow").Replace(" ", vbCr & vbLf)
                    strColKey = "Matched_Value"
                    .Cols(.Cols(strColKey).Index).Format = "###,##0.00;(###,##0.00)"
                    .Cols(.Cols(strColKey).Index).TextAlign = TextAlignEnum.RightCenter
                    rgeCell = .GetCellRange(y, .Cols(strColKey).Index, x, .Cols(strColKey).Index)
                    rgeCell.StyleNew.TextAlign = TextAlignEnum.RightCenter
                    rgeCell.Data = LGS("fennofenInvoiced", "Invoiced")
                    strColKey = "EXPENSE_TYPE_NAME"
                    rgeCell = .GetCellRange(y, .Cols(strColKey).Index, x, .Cols(strColKey).Index)
                    rgeCell.Data = LGS("fennofenExpenseType", "ExpenseType")
                    strColKey = "NOMINAL"
                    rgeCell = .GetCellRange(y, .Cols(strColKey).Index, x, .Cols(strColKey).Index)
                    rgeCell.Data = LGS("fennofenNominal", "Nominal")
                    strColKey = "PROJECT"
                    rgeCell = .GetCellRange(y, .Cols(strColKey).Index, x, .Cols(strColKey).Index)
                    rgeCell.Data = LGS("fennofenProject", "Project")
                    strColKey = "COST_CENTRE"
                    rgeCell = .GetCellRange(y, .Cols(strColKey).Index, x, .Cols(strColKey).Index)
                    rgeCell.Data = LGS("fennofenCostCentre", "CostCentre")

                    strColKey = ""
                    lngStep = 9
                    ' The tree on the narrative column holds the grand-total row added below.
                    .Tree.Column = .Cols("NARRATIVE").Index
                    .Tree.Style = TreeStyleFlags.SimpleLeaf
                    .SubtotalPosition = SubtotalPositionEnum.AboveData
                    ' Removes totals from an earlier load before new ones are added.
                    .Subtotal(AggregateEnum.Clear)
                    ' Group level 0 with group-on -1 adds one grand-total row above the data. Its
                    ' caption is the company currency followed by the localized "Total", and the
                    ' sums cover the ordered, received and invoiced values.
                    .Subtotal(AggregateEnum.Sum, 0, -1, .Cols("Ordered_Value").Index, GetFMACoCurrency(ZENVIVIACompany) & " " & LGS("fennofenTotal", "Total"))
                    .Subtotal(AggregateEnum.Sum, 0, -1, .Cols("Received_Value").Index)
                    .Subtotal(AggregateEnum.Sum, 0, -1, .Cols("Matched_Value").Index)

                    lngStep = 10
                    ' Subtotal0 is the style of the level-0 total rows created above.
                    With .Styles("Subtotal0")
                        .BackColor = FMAGridSubColour(90)
                        .ForeColor = Color.Black
                    End With
                ElseIf Index = 1 Then
                    lngStep = 11
                    strColKey = "Updated_By"
                    ' The notes, invoice and matched-lines grids have one header row, so captions
                    ' go in row 0 only.
                    rgeCell = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                    rgeCell.Data = LGS("fennofenUser", "User")
                    strColKey = "Updated_At"
                    ' Date and time use the current culture's short patterns.
                    .Cols(.Cols(strColKey).Index).Format = System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern & " " & System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortTimePattern
                    rgeCell = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                    rgeCell.Data = LGS("fennofenDateTime", "Date & Time")
                    strColKey = "NOTE_TYPE"
                    ' The code column is hidden because NOTE_TYPE_NAME shows its label; the code
                    ' is still read from the data view to count progress notes.
                    .Cols(strColKey).Visible = False
                    strColKey = "NOTE_TYPE_NAME"
                    rgeCell = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                    rgeCell.Data = LGS("fennofenNoteType", "Note Type")
                    strColKey = "NOTE"
                    rgeCell = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                    rgeCell.Data = LGS("fennofenNote", "Note")

                    strColKey = ""
                ElseIf Index = 2 Then
                    lngStep = 12
                    strColKey = "Status"
                    rgeCell = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                    rgeCell.Data = LGS("fennofenStatus", "Status")
                    strColKey = "APPROVED"
                    ' Hidden, but still read from the grid rows after loading to count invoices
                    ' with APPROVED = 0.
                    .Cols(strColKey).Visible = False
                    strColKey = "Full_Name"
                    rgeCell = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                    rgeCell.Data = LGS("fennofenUser", "User")
                    strColKey = "Updated_At"
                    .Cols(.Cols(strColKey).Index).Format = System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
                    .Cols(.Cols(strColKey).Index).TextAlign = TextAlignEnum.CenterCenter
                    rgeCell = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                    rgeCell.StyleNew.TextAlign = TextAlignEnum.CenterCenter
                    rgeCell.Data = LGS("fennofenDate", "Date")
                    strColKey = "Voucher_Number"
                    rgeCell = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                    rgeCell.Data = LGS("fennofenVoucherNumberShort", "Voucher No.")
                    strColKey = "Voucher_Date"
                    .Cols(.Cols(strColKey).Index).Format = System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
                    .Cols(.Cols(strColKey).Index).TextAlign = TextAlignEnum.CenterCenter
                    rgeCell = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                    rgeCell.StyleNew.TextAlign = TextAlignEnum.CenterCenter
                    rgeCell.Data = LGS("fennofenInvoiceDate", "Invoice Date")
                    strColKey = "Reference"
                    rgeCell = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                    rgeCell.Data = LGS("fennofenReference", "Reference")
                    strColKey = "Book_Text"
                    rgeCell = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                    rgeCell.Data = LGS("fennofenBookText", "Book Text")
                    strColKey = "AMOUNT_NET"
                    .Cols(.Cols(strColKey).Index).Format = "###,##0.00;(###,##0.00)"
                    .Cols(.Cols(strColKey).Index).TextAlign = TextAlignEnum.RightCenter
                    rgeCell = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                    rgeCell.StyleNew.TextAlign = TextAlignEnum.RightCenter
                    rgeCell.Data = LGS("litNetAmount", "Net Amount")
                    strColKey = "LINE_MATCHED_AMOUNT"
                    .Cols(.Cols(strColKey).Index).Format = "###,##0.00;(###,##0.00)"
                    .Cols(.Cols(strColKey).Index).TextAlign = TextAlignEnum.RightCenter
                    rgeCell = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                    rgeCell.StyleNew.TextAlign = TextAlignEnum.RightCenter
                    rgeCell.Data = LGS("fennofenMatched", "Matched")
                    strColKey = "PAID"
                    .Cols(.Cols(strColKey).Index).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(.Cols(strColKey).Index).ImageAlign = ImageAlignEnum.CenterCenter
                    rgeCell = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                    rgeCell.Data = LGS("fennofenPaid", "Paid")
                    strColKey = "Fennofen_Invoice_Id"
                    ' Hidden, but read by fgData_2_RowColChange to choose the invoice whose lines
                    ' fill fgData_3.
                    .Cols(strColKey).Visible = False
                ElseIf Index = 3 Then
                    lngStep = 13
                    Dim strTitle As String = ""
                    ' The voucher number comes from the first data row, and only when one exists;
                    ' with voucher 5012 the heading reads "Narrative  (5012)".
                    If .Rows.Count > .Rows.Fixed Then
                        strTitle = "  (" & .Rows(.Rows.Fixed)(.Cols("Voucher_Number").Index) & ")"
                    End If
                    strColKey = "Voucher_Number"
                    ' Hidden because its value already appears in the Narrative heading.
                    .Cols(strColKey).Visible = False
                    strColKey = "Line_Matched_Amount"
                    .Cols(.Cols(strColKey).Index).Format = "###,##0.00;(###,##0.00)"
                    .Cols(.Cols(strColKey).Index).TextAlign = TextAlignEnum.RightCenter
                    rgeCell = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                    rgeCell.StyleNew.TextAlign = TextAlignEnum.RightCenter
                    rgeCell.Data = LGS("fennofenMatched", "Matched")
                    strColKey = "Narrative"
                    rgeCell = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                    rgeCell.Data = LGS("fennofenNarrative", "Narrative") & strTitle
                    strColKey = ""
                End If
                lngStep = 16
                .AutoSizeRows()
                .AutoSizeCols()
                ' Clears the current cell so no row appears selected after a load.
                .Row = -1
                .Col = -1
                .Redraw = True
                ' Scrolls to the first data row when the query returned rows, and to the current
                ' cell otherwise.
                If dvwDetails.ToTable.Rows.Count > 0 Then
                    .ShowCell(.Rows.Fixed, .Col)
                Else
                    .ShowCell(.Row, .Col)
                End If
                Application.DoEvents()
                Dim intProgressTotal As Integer = 0
                Dim intOutstandingTotal As Integer = 0
                If Index = 0 Then
                    lngStep = 17
                    ' Counted from the query result, so the grand-total row in the grid is not
                    ' included.
                    mintRowCount = dvwDetails.ToTable.Rows.Count
                    ' Continues the chain by loading the notes for the same order.
                    RefreshData(0, Nothing, 1)
                ElseIf Index = 1 Then
                    lngStep = 18
                    ' Progress notes and all other notes are counted separately for the tab
                    ' caption. For example, 3 progress and 2 other notes give "Progress (3) /
                    ' Notes (2)"; the second part is left off when it is zero.
                    For intIndex As Integer = 0 To dvwDetails.ToTable.Rows.Count - 1
                        If dvwDetails.ToTable.Rows(intIndex)("NOTE_TYPE") = FennofenNoteTypes.ntPOProgress Then
                            intProgressTotal += 1
                        Else
                            intOutstandingTotal += 1
                        End If
                    Next
                    c1tabDataPage_1.Text = c1tabDataPage_1.Tag & " (" & intProgressTotal & ")"
                    If intOutstandingTotal > 0 Then
                        With c1tabDataPage_1
                            .Text &= " / " & LGS("fennofenNotes", "Notes") & " (" & intOutstandingTotal & ")"
                        End With
                    End If
                    RefreshData(0, Nothing, 2)
                ElseIf Index = 2 Then
                    lngStep = 19
                    ' Counts every data row of fgData_2 and those with APPROVED = 0. For example,
                    ' 4 invoices with 1 unapproved give "Invoices (4) / Registered (1)".
                    For intIndex As Integer = fgData(2).Rows.Fixed To fgData(2).Rows.Count - 1
                        intProgressTotal += 1
                        If fgData(2).Rows(intIndex)("APPROVED") = 0 Then
                            intOutstandingTotal += 1
                        End If
                    Next
                    c1tabDataPage_2.Text = c1tabDataPage_2.Tag & " (" & intProgressTotal & ")"
                    If intOutstandingTotal > 0 Then
                        With c1tabDataPage_2
                            .Text &= " / " & LGS("fennofenRegistered", "Registered") & " (" & intOutstandingTotal & ")"
                        End With
                    End If
                    ' No invoice is chosen after a reload, so the following Index 3 load runs with
                    ' invoice id 0.
                    mFennofenInvoiceId = 0
                    RefreshData(0, Nothing, 3)
                ElseIf Index = 3 Then
                    lngStep = 20
                End If
            End With
            lngStep = 21
            ' After loads 0 to 2 the Invoices page is selected; reloading only fgData_3 leaves the
            ' selected page unchanged.
            If Index < 3 Then
                c1tabData.SelectedIndex = 1
            End If
            Application.DoEvents()
            Return True
        Catch ex As Exception
            ' Adds context to the exception before it is reported: order id, index, step reached,
            ' the handler's TotalMS and the column key being formatted. Entries are skipped when
            ' they hold no useful value.
            If PurchOrderId > 0 Then ex.Data.Add("TJ_Id", PurchOrderId)
            If Index > 0 Then ex.Data.Add("TJ_Ix", Index)
            If lngStep > 0 Then ex.Data.Add("TJ_Step", lngStep)
            If Not (mDB Is Nothing) Then ex.Data.Add("TJ_MS", mDB.TotalMS)
            If strColKey.Length > 0 Then ex.Data.Add("TJ_ColKey", strColKey)
            MsgBoxTJ(LGS("msgErrorSearching", "An error occurred whilst searching."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex)
        End Try
    End Function
    ''' <summary>
    ''' When the selection in fgData_2 moves, reloads fgData_3 for the invoice in the current row.
    ''' </summary>
    Private Sub fgData_2_RowColChange(sender As Object, e As EventArgs) Handles fgData_2.RowColChange
        On Error Resume Next
        mFennofenInvoiceId = 0
        With fgData_2
            ' The id stays 0 when the grid has no data rows or the current row is a header.
            If .Rows.Count > .Rows.Fixed Then
                If .Row >= .Rows.Fixed Then
                    mFennofenInvoiceId = CNullInt(.Rows(.Row)("Fennofen_Invoice_Id"))
                End If
            End If
        End With
        RefreshData(0, Nothing, 3)
    End Sub
    ''' <summary>
    ''' Maps an index from 0 to 3 to its grid, so RefreshData can pick its target grid by number.
    ''' Any other index returns Nothing.
    ''' </summary>
    Private Function fgData(Index As Integer) As C1.Win.C1FlexGrid.C1FlexGrid
        Select Case Index
            Case 0
                fgData = fgData_0
            Case 1
                fgData = fgData_1
            Case 2
                fgData = fgData_2
            Case 3
                fgData = fgData_3
            Case Else
                fgData = Nothing
        End Select
    End Function
End Class
