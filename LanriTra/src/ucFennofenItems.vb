''' <summary>Handels maintenance of Fennofen items.</summary>
Public Class ucFennofenItems
    ''' <summary>
    ''' Declared for the host form; the code below raises only HeaderChange (title plus row count)
    ''' and StatusChange (progress text, cleared with an empty string).
    ''' </summary>
    Public Event AcceptButton(ByVal btn As Button)
    Public Event CancelButton(ByVal btn As Button)
    Public Event HeaderChange(ByVal Text As String)
    Public Event StatusChange(ByVal Text As String)

    ''' <summary>
    ''' Grid column names of the item and supplier keys, used to read the selected row and to find a
    ''' row again after the grid is reloaded.
    ''' </summary>
    Private Const mColName_Id As String = "ITEM_ID"
    Private Const mColName_Id2 As String = "APPROVED_SUPPLIER_ID"

    ''' <summary>
    ''' -1 means the user has not clicked a column header; SortData then applies only the default
    ''' sort in mstrSort.
    ''' </summary>
    Private miSortColumn As Integer = -1
    Private miSortDirection As C1.Win.C1FlexGrid.SortFlags = C1.Win.C1FlexGrid.SortFlags.Descending
    ''' <summary>
    ''' Default sort that always ends the DataView sort string; RefreshData sets it to ITEM_DESC
    ''' ascending when it is empty.
    ''' </summary>
    Private mstrSort As String = ""

    ''' <summary>
    ''' Shared by RefreshData, the delete checks and DeleteData; DeleteData replaces it with a new
    ''' handler, and later calls use that one.
    ''' </summary>
    Private mDB As clsFennofenDBHandler             'DB access object
    ''' <summary>
    ''' A new popup is assigned on every add, edit or add-supplier click; because the field is
    ''' WithEvents, its SaveSuccessful handler follows each new instance.
    ''' </summary>
    Private WithEvents mfAddEditPopup As New frmFennofenItemDetails
    Private WithEvents mfSupplierFilter As frmFennofenPopupLists

    ''' <summary>
    ''' With CaptionRight the company number and name are joined by a space, e.g. "12 Example Ltd";
    ''' without it only the number is returned, which is the form used in queries and supplier
    ''' lookups.
    ''' </summary>
    Friend ReadOnly Property FMACompany(Optional ByVal CaptionRight As Boolean = False) As String
        Get
            If CaptionRight Then
                Return gApp.CurrentFMAUser.Company.Number & " " & gApp.CurrentFMAUser.Company.Name
            Else
                Return gApp.CurrentFMAUser.Company.Number
            End If
        End Get
    End Property
    Friend ReadOnly Property Title() As String
        Get
            Return "FMA-Fennofen [" & Me.AccessibleDescription & "]"
        End Get
    End Property
    ''' <summary>
    ''' Read-only mode applies either to enquiry-type users or to any user without the item edit
    ''' permission.
    ''' </summary>
    Friend ReadOnly Property IsEnquiry() As Boolean
        Get
            IsEnquiry = (FennofenUser.UserType = clsFennofenUser.FENNOFENUserType.utEnquiry)
            If Not IsEnquiry Then IsEnquiry = Not FennofenUser.UserCanMaintain(clsFennofenUser.UserMaintenance.umItems_Edit)
        End Get
    End Property

#Region " Constructor and OnPaint "
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub
#End Region

    ''' <summary>
    ''' Positions are recomputed from the panel sizes on every resize, and Initialised also calls
    ''' this directly. Errors are passed over, so a resize before initialisation has no effect.
    ''' </summary>
    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        On Error Resume Next

        'Standard layout
        With pnlData
            fgData.Width = .Width - (fgData.Left * 2)               'Data takes full screen
            fgData.Height = pnlButtons.Top - fgData.Top - 10
        End With

        'Set button positions
        With pnlButtons
            ' Buttons are laid out right to left with 10 pixel gaps. At a width of 1052, Delete
            ' sits at 1052-90-10=952, Edit at 852 and Add at 752.
            btnDelete.Left = .Width - btnDelete.Width - 10
            btnEdit.Left = btnDelete.Left - btnEdit.Width - 10
            btnAdd.Left = btnEdit.Left - btnAdd.Width - 10

            ' In read-only mode Add and Delete are hidden, so the View button moves into Delete's
            ' slot at the right edge.
            If Me.IsEnquiry Then
                btnEdit.Left = btnDelete.Left
            End If

            ' Centred: (1052-120)/2 = 466.
            btnAddItemSupplier.Left = (.Width - btnAddItemSupplier.Width) / 2
        End With

    End Sub

#Region " Initialisation "

    ''' <summary>Prepare the user control for use.</summary>
    ''' <remarks></remarks>
    Friend Function Initialised(Optional ByRef HeaderText As String = "", Optional ByVal AccountType As String = "", Optional ByVal MenuNo As String = "000", Optional ByVal Switch As String = "") As Boolean
        ' Returns True only when the first data load succeeds; HeaderText is passed ByRef so the
        ' caller receives the localised header, with the enquiry suffix in read-only mode.
        Try
            'Set background colour
            SetBackColour(Me, Drawing.Color.Empty)

            'Initialise database
            mDB = New clsFennofenDBHandler

            ' The localised caption is stored in AccessibleDescription, and Title, the header and
            ' the export title all read it from there.
            Me.AccessibleDescription = LGS("fennofenItems", "Items")

            'Change header name
            HeaderText = Me.AccessibleDescription
            If Me.IsEnquiry Then
                HeaderText &= " - " & LGS("litEnquiry", "Enquiry")
                ' Read-only users get only View and Export; the Edit button is relabelled and
                ' later opens the detail form in enquiry mode.
                btnAdd.Visible = False
                btnDelete.Visible = False
                btnEdit.Text = LGS("cmdView", "View")
                btnAddItemSupplier.Visible = False
            Else
                btnAdd.Text = LGS("cmdAdd", "Add")
                btnEdit.Text = LGS("cmdEdit", "Edit")
                btnDelete.Text = LGS("cmdDelete", "Delete")
                btnExport.Text = LGS("cmdExport", "Export")
            End If

            tjcboSupplier.AllowPopup = True

            ' The supplier combo is filled with the current company's suppliers before the grid is
            ' loaded, because RefreshData reads its selection to build the supplier filter.
            tjcboSupplier.LoadCombo(FMACompany, , GetFennofenSuppliers(FMACompany).ToTable)
            ' Called after the visibility changes so the read-only button positions take effect
            ' before the control is shown.
            Me.Me_Resize(Me, Nothing)

            If RefreshData() Then
                tjcboSupplier.SetFocus()
                RaiseEvent StatusChange("")
                Return True
            End If


        Catch ex As System.Exception
            MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex)
        End Try

        Return False
    End Function

#End Region

#Region " Data "
    ''' <summary>Build and bind the data that is used to fill the grids.</summary>
    ''' <remarks>All data for all tabs are loaded at the same time to improve performance.
    ''' </remarks>
    Friend Function RefreshData(Optional ByVal Id As Integer = 0, Optional ByVal Id2 As Integer = 0) As Boolean
        ' Records how far the load got; on failure it is attached to the exception as TJ_Step,
        ' together with the column being set up.
        Dim _iStep As Integer = 0
        Dim _strSQL As String = ""
        Dim _StrSelect As String = ""
        Dim _strColName As String = ""

        Dim _cr As C1.Win.C1FlexGrid.CellRange = Nothing
        Dim _dv As DataView


        Try
            Me.Cursor = Cursors.WaitCursor
            RaiseEvent StatusChange(LGS("litPleaseWait", "Please wait..."))

            _iStep = 1
            ' Maps ITEM_TYPE 0 and 1 to localised text inside the SQL. Single quotes in the
            ' translations are doubled because the text is placed inside SQL string literals.
            _StrSelect &= "CASE TI.ITEM_TYPE WHEN 0 THEN '" & LGS("fennofenGoods", "Goods").Replace("'", "''") & "' WHEN 1 THEN '" & LGS("fennofenService", "Service").Replace("'", "''") & "' ELSE NULL END as ITEM_TYPE,"

            ' The LEFT JOINs return one row per item/supplier pair, so an item with three
            ' suppliers shows three rows. An item with no supplier shows once with
            ' APPROVED_SUPPLIER_ID 0. ACCOUNT is shown as its first character, a dot, then the
            ' next six, e.g. 1234567 becomes 1.234567.
            _strSQL = "SELECT TI.ITEM_ID, TI.ITEM_CODE, TI.ITEM_DESC, " & _StrSelect & " " &
                "ET.EXPENSE_TYPE_NAME, " &
                "E.ACCOUNT_NAME, " &
                "Substring(SU.ACCOUNT,1,1) + '.' + Substring(SU.ACCOUNT,2,6) as ACCOUNT, " &
                "SI.SUPPLIER_CODE, " &
                "SI.APPROVED_CURRENCY AS SUPPLIER_APPROVED_CURRENCY, " &
                "SI.APPROVED_PRICE AS SUPPLIER_APPROVED_PRICE, " &
                "ISNULL(SI.SUPPLIER_ID,0) as APPROVED_SUPPLIER_ID " &
                "FROM FENNOFEN.ITEMS TI " &
                " LEFT JOIN FENNOFEN.ITEM_SUPPLIERS SI ON TI.ITEM_ID = SI.ITEM_ID " &
                "LEFT JOIN FENNOFEN.SUPPLIERS SU ON SI.SUPPLIER_ID = SU.SUPPLIER_ID " &
                "LEFT JOIN EUROBS.ESPG01 E ON E.G01_DBKey = SU.COMPANY + SU.ACCOUNT + '00' " &
                "LEFT JOIN FENNOFEN.EXPENSE_TYPES ET ON TI.EXPENSE_TYPE_ID = ET.EXPENSE_TYPE_ID " &
                "WHERE TI.Company = ? AND TI.Status = ?"
            'Load Data regardless of whether a company is selected
            mDB.ResetData()
            ' Parameters are positional: the SetData calls must follow the order of the ? markers
            ' (company, status, then the optional account).
            mDB.SetData("@Company", FMACompany)
            ' Only active items are listed, so items that DeleteData marks inactive drop out of
            ' the grid.
            mDB.SetData("@Status", modFennofen.FennofenStatuses.stFENNOFENActive)

            'Filter by selected supplier
            If tjcboSupplier.SelectedValue IsNot Nothing Then
                'Return only the selected supplier and the items for this supplier
                _strSQL &= " AND SU.ACCOUNT = ?"
                ' The combo gives the account in its dotted display form, so the dots are removed
                ' to compare against the raw SU.ACCOUNT, e.g. 1.234567 becomes 1234567. Because
                ' the condition is on SU, items without this supplier are excluded.
                mDB.SetData("@Account", tjcboSupplier.GetFMAValue2("ACCOUNT").Replace(".", ""))
            End If

            ' bind to DB data object
            _iStep = 2
            _dv = mDB.GetView(_strSQL)

            _iStep = 3
            With fgData
                ' Redraw stays off while the grid is rebuilt. RowColChange checks this flag and
                ' ignores the selection changes made during the load.
                .Redraw = False
                .DataSource = _dv
                Application.DoEvents()

                ' The two fixed rows form a two-level header: row 0 holds group captions and row 1
                ' holds column captions. Equal adjacent texts merge.
                .Rows(0).AllowMerging = True
                .Rows(1).AllowMerging = True

                'Set sort string
                _iStep = 4
                ' F5 clears mstrSort, and this line then puts the default back.
                If mstrSort.Length = 0 Then mstrSort = "ITEM_DESC Asc"

                ' Sort the data
                SortData()

                'Add column names onto second fixed row and allow merge
                _iStep = 5
                ' The key columns stay in the grid but are hidden, because selection, edit and
                ' delete read them from the rows.
                _strColName = mColName_Id
                .Cols(_strColName).Visible = False

                _strColName = "ITEM_CODE"
                .Cols(_strColName).Visible = False

                _strColName = "ITEM_DESC"
                ' For non-supplier columns the caption is written into both fixed rows, so the two
                ' cells merge vertically into one tall header.
                .Cols(_strColName).AllowMerging = True
                _cr = .GetCellRange(0, .Cols(_strColName).Index, 1, .Cols(_strColName).Index)
                _cr.Data = LGS("fennofenDescription", "Description")

                _strColName = "ITEM_TYPE"
                .Cols(_strColName).AllowMerging = True
                _cr = .GetCellRange(0, .Cols(_strColName).Index, 1, .Cols(_strColName).Index)
                _cr.Data = LGS("fennofenType", "Type")

                _strColName = "EXPENSE_TYPE_NAME"
                .Cols(_strColName).AllowMerging = True
                _cr = .GetCellRange(0, .Cols(_strColName).Index, 1, .Cols(_strColName).Index)
                _cr.Data = LGS("fennofenExpenseType", "Expense Type")

                _strColName = "ACCOUNT_NAME"
                ' Supplier columns get a caption only in row 1; their row 0 cells are covered by
                ' the shared "Approved Suppliers" caption set below.
                _cr = .GetCellRange(1, .Cols(_strColName).Index, 1, .Cols(_strColName).Index)
                _cr.Data = LGS("fennofenName", "Name")

                _strColName = "ACCOUNT"
                _cr = .GetCellRange(1, .Cols(_strColName).Index, 1, .Cols(_strColName).Index)
                _cr.Data = LGS("fennofenAccount", "Account")

                _strColName = "SUPPLIER_CODE"
                _cr = .GetCellRange(1, .Cols(_strColName).Index, 1, .Cols(_strColName).Index)
                _cr.Data = LGS("fennofenCode", "Code")

                _strColName = "SUPPLIER_APPROVED_CURRENCY"
                _cr = .GetCellRange(1, .Cols(_strColName).Index, 1, .Cols(_strColName).Index)
                _cr.Data = LGS("fennofenCurrency", "Currency")

                _strColName = "SUPPLIER_APPROVED_PRICE"
                ' Negative prices are shown in brackets, e.g. -1234.5 shows as (1,234.50).
                .Cols(.Cols(_strColName).Index).Format = "###,##0.00;(###,##0.00)"
                .Cols(.Cols(_strColName).Index).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

                _cr = .GetCellRange(1, .Cols(_strColName).Index, 1, .Cols(_strColName).Index)
                _cr.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                _cr.Data = LGS("fennofenPrice", "Price")

                'Don't show the top of the grid for the supplier fields 
                'On first line over columns name etc show supplier data.
                _strColName = mColName_Id2
                .Cols(_strColName).Visible = False
                ' Spans row 0 from the fifth column before APPROVED_SUPPLIER_ID up to that column.
                ' With the SELECT order this starts at ACCOUNT_NAME, so reordering the supplier
                ' columns in the query moves this caption.
                _cr = .GetCellRange(0, .Cols(_strColName).Index - 5, 0, .Cols(_strColName).Index)

                _cr.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                _cr.Data = LGS("fennofenApprovedSuppliers", "Approved Suppliers")

                _strColName = ""

                'Color alternating rows
                _iStep = 6
                Dim _csAlt As C1.Win.C1FlexGrid.CellStyle = .Styles.Add("altRow")
                _csAlt.BackColor = .Styles.Alternate.BackColor
                ' Applies the alternate background to every second data row, starting at the second
                ' data row, but only to columns 0 to Frozen-1.
                For _y As Integer = .Rows.Fixed + 1 To .Rows.Count - 1 Step 2
                    For _x As Integer = 0 To .Cols.Frozen - 1
                        .SetCellStyle(_y, _x, _csAlt)
                    Next
                Next
                _iStep = 8
                .AutoSizeRows()
                .AutoSizeCols()

                ' Clears the selection while redraw is still off, so no button state change fires;
                ' the buttons are then disabled explicitly below.
                .Row = -1
                .Col = -1
                .Redraw = True

                _iStep = 9
                'Update the top of the form with the count/Filter details        
                RaiseEvent HeaderChange(Me.AccessibleDescription & " (" & _dv.ToTable.Rows.Count & ")")
                Application.DoEvents()

                .Visible = True

                'Disable buttons
                If Me.IsEnquiry = False Then
                    btnEdit.Enabled = False
                    btnDelete.Enabled = False
                    btnAddItemSupplier.Enabled = False
                End If
                ' Export is possible only when the query returned rows, and this holds in
                ' read-only mode as well.
                btnExport.Enabled = _dv.ToTable.Rows.Count > 0

                If Id > 0 Then
                    _iStep = 10
                    ' Must have single selected since selecting from a list
                    For _iRow As Integer = .Rows.Fixed To .Rows.Count - 1
                        ' Picks the first row for the item whose supplier matches, or the first
                        ' row of the item when Id2 is 0. If nothing matches, no row is selected
                        ' and the edit buttons stay disabled.
                        If (Id = .Rows(_iRow)(mColName_Id)) AndAlso (Id2 = 0 Or (Id2 = .Rows(_iRow)(mColName_Id2))) Then
                            .ShowCell(_iRow, .Col)
                            ' Redraw is back on, so this selection fires RowColChange, which
                            ' enables the edit buttons.
                            .Row = _iRow

                            Exit For
                        End If
                    Next _iRow

                Else
                    _iStep = 11
                    If _dv.ToTable.Rows.Count > 0 Then
                        ' Without a target row, the first data row is selected.
                        .Row = .Rows.Fixed
                        .Col = 0
                    End If
                End If

            End With

            RefreshData = True

        Catch ex As Exception
            ' Adds step and column context for the error report; the method still resets the
            ' cursor and status and then returns False.
            If _iStep > 0 Then ex.Data.Add("TJ_Step", _iStep)
            If _strColName.Length > 0 Then ex.Data.Add("TJ_ColKey", _strColName)
            MsgBoxTJ(LGS("msgErrorSearching", "An error occurred whilst searching."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex)
        End Try

        Me.Cursor = Cursors.Default
        RaiseEvent StatusChange("")
        Return RefreshData
    End Function


    ''' <summary>Sort the data in the data view that is attached to the grid</summary>
    ''' <remarks></remarks>
    Private Sub SortData()
        ' Builds the DataView sort, e.g. a descending click on ITEM_CODE gives "ITEM_CODE DESC,
        ' ITEM_DESC Asc", so ties keep the default order. Requires the grid to be bound to a
        ' DataView already.
        Dim _strSort As String = ""
        If miSortColumn > -1 Then
            _strSort &= fgData.Cols(miSortColumn).Name
            If miSortDirection = C1.Win.C1FlexGrid.SortFlags.Ascending Then
                _strSort &= " ASC, "
            Else
                _strSort &= " DESC, "
            End If
        End If

        CType(fgData.DataSource, DataView).Sort = _strSort & mstrSort        'Add default sort

    End Sub

    Private Sub fgData_BeforeSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles fgData.BeforeSort
        miSortColumn = e.Col
        miSortDirection = e.Order
        SortData()
        ' The grid's own sort is cancelled because sorting is done on the bound DataView, which
        ' can also order by columns hidden in the grid.
        e.Handled = True                'Don't automatically sort the grid as ther might be hidden columns to sort.
    End Sub

    Private Sub fgData_AfterSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles fgData.AfterSort
        ' The selected row can change after sorting, so the button states are recalculated.
        fgData_RowColChange(fgData, Nothing)
    End Sub

#End Region

#Region " Grid "


    Private Sub fgData_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgData.RowColChange
        Try
            With fgData
                ' Skipped during RefreshData and export, which turn redraw off.
                If Not .Redraw Then Exit Sub

                ' Edit, Delete and Add Supplier need a data row. Rows above Rows.Fixed are
                ' headers, and -1 means no selection. In read-only mode the buttons are left as
                ' they are.
                If .Row >= .Rows.Fixed Then
                    If Me.IsEnquiry = False Then
                        btnEdit.Enabled = True
                        btnDelete.Enabled = True
                        btnAddItemSupplier.Enabled = True
                    End If
                Else
                    If Me.IsEnquiry = False Then
                        btnEdit.Enabled = False
                        btnDelete.Enabled = False
                        btnAddItemSupplier.Enabled = False
                    End If
                End If
            End With
        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex)
        End Try
    End Sub

    Private Sub fgData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgData.DoubleClick
        ' Double-click acts like Edit/View only when that button is usable, so a double-click on
        ' the header does nothing.
        If btnEdit.Visible AndAlso btnEdit.Enabled Then btnEdit_Click(Me, Nothing)
    End Sub

    Private Sub fgData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fgData.KeyDown
        If e.KeyCode = Keys.Delete Then
            If btnDelete.Visible AndAlso btnDelete.Enabled Then
                btnDelete_Click(Me, Nothing)
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            ' F5 resets the sort to its defaults and reloads; RefreshData then restores the
            ' ITEM_DESC default.
            miSortDirection = C1.Win.C1FlexGrid.SortFlags.Descending
            miSortColumn = -1
            mstrSort = ""

            RefreshData()
        End If
    End Sub

#End Region

#Region " Filters "
    Private Sub btnFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Try
            ' An empty combo means no filter. A typed value that failed validation stops the
            ' refresh, so the grid is never filtered by an invalid supplier.
            If Me.tjcboSupplier.SelectedValue IsNot Nothing AndAlso Not tjcboSupplier.FMAValidated Then
                MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", , LGS("fennofenSupplier", "Supplier")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                tjcboSupplier.SetFocus()
                Return
            End If

            RefreshData()

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex)
        End Try
    End Sub

#End Region

#Region " Buttons "

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Try
            Dim _dtmNow As Date
            Dim _lbls(2, 0) As String
            Me.Cursor = Cursors.WaitCursor
            pnlButtons.Enabled = False

            'Add title to output
            _lbls(0, 0) = Me.AccessibleDescription
            _dtmNow = ServerDateTime
            _lbls(2, 0) = LGS("litCreatedOnAt", "Created on %1 at %2", , FormatDateTime(_dtmNow, DateFormat.ShortDate), FormatDateTime(_dtmNow, DateFormat.ShortTime))

            With fgData
                .Focus()                'needed to ensure that the edit is saved for combos

                'Prepare style
                .Redraw = False         'No alternating colouring when exported, so clear if, not reapply because this takes forever on a big grid
                ' The alternate row colour is cleared instead of being repainted so the exported
                ' sheet has no banding, then set again afterwards.
                .Styles.Alternate.Clear()

                'Send grid to excel
                SendFlexGridToExcel(New C1.Win.C1FlexGrid.C1FlexGrid() {fgData}, _lbls)

                'Return style and enable buttons
                .Styles.Alternate.BackColor = Color.FromArgb(&HFF, &HFF, &HDC)
                .Redraw = True
            End With

            Application.DoEvents()
            pnlButtons.Enabled = True
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            fgData.Styles.Alternate.BackColor = Color.FromArgb(&HFF, &HFF, &HDC)
            fgData.Redraw = True
            pnlButtons.Enabled = True
            Me.Cursor = Cursors.Default
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex)
        End Try
    End Sub


    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try

            ' Both ids are zero, so the detail form opens empty to create a new item.
            Dim Id As Integer = 0, SupplierId As Integer = 0

            mfAddEditPopup = New frmFennofenItemDetails
            ' Open window
            mfAddEditPopup.Updated(modFennofen.ContactFormOpenMode.cfomAdd, Id, SupplierId)
            ' The popup is shown by the parent form, so this control must be hosted on a
            ' frmFMAFennofen.
            CType(Me.ParentForm, frmFMAFennofen).ShowPopup(mfAddEditPopup)


        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex)
        End Try
    End Sub

    Private Sub btnAddItemSupplier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddItemSupplier.Click
        Try


            With fgData
                ' Needs a selected data row; the form opens in add mode for that row's item id
                ' with supplier 0.
                If .Row < .Rows.Fixed Then Exit Sub

                mfAddEditPopup = New frmFennofenItemDetails
                ' Open window
                mfAddEditPopup.Updated(modFennofen.ContactFormOpenMode.cfomAdd, .Rows(.Row)(mColName_Id), 0)

                CType(Me.ParentForm, frmFMAFennofen).ShowPopup(mfAddEditPopup)
            End With

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex)
        End Try
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' The button's previous enabled state is kept and restored in Finally. The grid and the
        ' button are disabled while the popup is opened, to block a second open.
        Dim _blnEnabled As Boolean = btnEdit.Enabled
        Try
            With fgData
                If .Row < .Rows.Fixed Then Exit Sub

                'In DataView the top Rows 0 and 1 are the merged headers
                .Enabled = False
                btnEdit.Enabled = False

                'Setup edit type
                Dim _enuEditType As ContactFormOpenMode = ContactFormOpenMode.cfomEdit
                If Me.IsEnquiry Then _enuEditType = ContactFormOpenMode.cfomEnquiry
                mfAddEditPopup = New frmFennofenItemDetails
                ' Open window
                mfAddEditPopup.Updated(_enuEditType, .Rows(.Row)(mColName_Id), CNullInt(.Rows(.Row)(mColName_Id2)))

                CType(Me.ParentForm, frmFMAFennofen).ShowPopup(mfAddEditPopup)

            End With
        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex)
        Finally
            fgData.Enabled = True
            btnEdit.Enabled = _blnEnabled
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim _Id As Integer = 0
        Dim _Id2 As Integer = 0

        Try
            With fgData
                If .Row < .Rows.Fixed Then Exit Sub
                ' The ids are read before any change, because the grid is reloaded after the
                ' delete.
                _Id = .Rows(.Row)(mColName_Id)
                _Id2 = CNullInt(.Rows(.Row)(mColName_Id2))

                'Check delete is allowed
                If ValidDelete(_Id, _Id2) = False Then
                    Exit Sub
                End If
                'Verify with operater
                If MsgBoxTJ(LGS("MsgRemoveConfirm", "Are you sure you want to remove this item?"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Title) = DialogResult.No Then Exit Sub

                ' Both counts cover the whole item, not only this supplier. DeleteData uses them
                ' to decide whether the item record itself is removed, marked inactive or kept.
                Dim _cNumOfSuppliers As Integer = 0
                Dim _cNumOfOrders As Integer = 0

                'Get the number of suppliers and orders for the item
                mDB.ResetData()
                mDB.SetData("@ITEM_ID", _Id)
                _cNumOfSuppliers = mDB.GetField("SELECT COUNT(ITEM_ID) FROM FENNOFEN.ITEM_SUPPLIERS WHERE ITEM_ID = ?")

                ' Reuses the @ITEM_ID parameter set for the previous query, since ResetData is not
                ' called in between.
                _cNumOfOrders = mDB.GetField("SELECT COUNT(Purch_Order_Id) FROM FENNOFEN.Purch_Order_Lines WHERE ITEM_ID = ?")

                'Delete
                If DeleteData(_Id, _Id2, _cNumOfSuppliers, _cNumOfOrders) Then
                    'Refresh grid
                    If .Row < .Rows.Count - 1 Then
                        _Id = .Rows(.Row + 1)(mColName_Id)
                        _Id2 = CNullInt(.Rows(.Row + 1)(mColName_Id2))
                    ElseIf .Row > .Rows.Fixed Then
                        _Id = .Rows(.Row - 1)(mColName_Id)
                        _Id2 = CNullInt(.Rows(.Row - 1)(mColName_Id2))
                    Else
                        _Id = 0
                        _Id2 = 0
                    End If
                    RefreshData(_Id, _Id2)
                End If
            End With
        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex)
        End Try
    End Sub

#End Region

#Region " Delete "
    ''' <summary>Validate if the record can be deleted.</summary>
    ''' <remarks>
    ''' </remarks>
    Private Function ValidDelete(ByVal Id As Integer, ByVal Id2 As Integer) As Boolean
        ' Counts lines for this item on orders from this supplier whose PO_Status is at least 0
        ' and below 30. The parameters are set supplier first and then item, matching the order of
        ' the ? markers.
        Dim strSQLGroup As String = "Select Count(Purch_Order_Id) From FENNOFEN.Purch_Order_Lines Where Purch_Order_Id In " & _
                " (Select Purch_Order_Id From FENNOFEN.PURCH_ORDERS Where PO_Status >= 0 And PO_Status < 30 And Supplier_Id = ? )" & _
                " And Item_Id = ?"
        mDB.ResetData()
        mDB.SetData("@Supplier_Id", Id2)
        mDB.SetData("@Item_Id", Id)

        'Check if in open PO order
        Dim _dblItem As Double = mDB.GetField(strSQLGroup)               'Return is 0 or 1 depending on search 

        ' Any matching order line blocks the delete and shows a message to the user.
        If _dblItem > 0 Then
            MsgBoxTJ(LGS("MsgItemOnOpenOrder", "The selected item is on one or more open orders, open orders cannot be progressed until the deleted Items are removed."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
            Return False
        End If

        'If we get to here then it is OK to delete
        Return True
    End Function

    ''' <summary>Delete data from Items table.</summary>
    ''' <remarks></remarks>
    Private Function DeleteData(ByVal Id As Integer, ByVal Id2 As Integer, ByVal iSuppliers As Integer, ByVal iOrders As Integer) As Boolean
        Dim _strSQH As String = ""
        Dim _iStep As Integer = 0
        Dim _iUpdateLogId As Integer = 0

        ' Uses a new handler for the transaction; it stays in mDB afterwards.
        mDB = New clsFennofenDBHandler
        Try
            _iStep = 1
            mDB.Begin()
            _iStep = 2

            ' Always removes the link between this item and this supplier first, inside the
            ' transaction.
            _strSQH = "Delete From FENNOFEN.Item_Suppliers Where Item_ID = ? And Supplier_Id = ?"
            mDB.ResetData()
            mDB.SetData("@ITEM_ID", Id)
            mDB.SetData("@Supplier_Id", Id2)
            mDB.UpdateSQL(_strSQH)

            ' iSuppliers was counted before this delete, so 0 here means the last supplier link is
            ' gone. E.g. 2 links go down to 1, and only the link is removed.
            iSuppliers -= 1
            If iSuppliers <= 0 Then
                _iStep = 3
                ' Create Update Log, this may be empty
                _iUpdateLogId = mDB.GetUpdateId("ITEMS", modFennofen.UpdateLogTypes.ultDeleted, Id)

                ' Items still used on order lines are marked inactive and stamped with the update
                ' log id, so the order lines keep their item. RefreshData lists only active items,
                ' so the item leaves the grid.
                If iOrders > 0 Then
                    _iStep = 4
                    _strSQH = "Update FENNOFEN.Items Set Status=?, Update_Id = ? Where Item_Id = ?"
                    mDB.ResetData()
                    mDB.SetData("@Status", FennofenStatuses.stFENNOFENInactive)
                    mDB.SetData("@Update_Id", _iUpdateLogId)
                    mDB.SetData("@Item_Id", Id)
                Else
                    _iStep = 5
                    ' The subquery makes the item delete happen only when no supplier links remain
                    ' at the moment of the delete.
                    _strSQH = "Delete From FENNOFEN.Items Where Item_Id = ? And (SELECT COUNT(ITEM_ID) FROM FENNOFEN.ITEM_SUPPLIERS WHERE ITEM_ID = ?) = 0 "
                    mDB.ResetData()
                    mDB.SetData("@Item_Id", Id)
                    mDB.SetData("@Supp_Item_Id", Id)
                End If

                mDB.UpdateSQL(_strSQH)
            End If
            _iStep = 6
            'Commit
            mDB.Commit()
            DeleteData = True

        Catch ex As Exception
            ' Any failure undoes both the link delete and the item change. Ids, step and handler
            ' details are attached to the error, and the function returns False.
            mDB.Rollback()
            If Id > 0 Then ex.Data.Add("TJ_Id", Id)
            If Id2 > 0 Then ex.Data.Add("TJ_Id2", Id2)
            If _iStep > 0 Then ex.Data.Add("TJ_Step", _iStep)
            If mDB IsNot Nothing Then mDB.SetExData(ex)
            MsgBoxTJ(LGS("msgFailSave", "Unable to save data"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex)
        End Try
        Application.DoEvents()
        Return DeleteData

    End Function

#End Region

#Region " Frames "
    Private Sub PopupClicked(ByVal sender As System.Object) Handles tjcboSupplier.PopupClicked

        Dim _dvList As DataView
        Dim _indexToSelect As Object
        Dim _listType As frmFennofenPopupLists.ListTypes


        Try
            _dvList = Nothing
            _indexToSelect = Nothing
            ' Only the supplier combo is handled: the popup lists the company's suppliers with the
            ' current selection preselected.
            If sender.Equals(tjcboSupplier) Then
                'Show the suppliers for a company
                _dvList = GetFennofenSuppliers(FMACompany)
                With tjcboSupplier
                    .SetFocus()
                    If .SelectedValue IsNot Nothing Then
                        _indexToSelect = .SelectedValue
                    End If
                End With

                _listType = frmFennofenPopupLists.ListTypes.ltSuppliers

            End If

            'Open List frame
            mfSupplierFilter = New frmFennofenPopupLists
            mfSupplierFilter.Initialised(_listType, _indexToSelect, 0, 0, _dvList)
            ' The choice comes back through mfSupplierFilter_SaveSuccessful, which sets the combo
            ' value. The grid reloads only when Filter is pressed.
            CType(Me.ParentForm, frmFMAFennofen).ShowPopup(mfSupplierFilter)

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Reloads after a save and reselects the saved item and supplier row; a SupplierId of 0
    ''' selects the item's first row.
    ''' </summary>
    Private Sub mfAddEditPopup_SaveSuccessful(ByVal Id As Integer, ByVal SupplierId As Integer) Handles mfAddEditPopup.SaveSuccessful
        'Only refresh on successful save
        RefreshData(Id, SupplierId)
    End Sub

    Private Sub mfSupplierFilter_SaveSuccessful(ByVal Id As System.Object, ByVal List As frmFennofenPopupLists.ListTypes) Handles mfSupplierFilter.SaveSuccessful
        ' A null Id leaves the current combo value unchanged.
        If Id IsNot Nothing Then
            If List = frmFennofenPopupLists.ListTypes.ltSuppliers Then
                'supplier selected
                tjcboSupplier.SelectedValue = Id
            End If
        End If
    End Sub

#End Region

End Class
