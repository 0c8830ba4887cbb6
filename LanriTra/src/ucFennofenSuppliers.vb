Option Explicit On
Option Infer Off



Imports C1.Win.C1FlexGrid


''' <summary>
''' Shows the current company's suppliers in fgData and the active contacts of the selected supplier
''' in fgData2, and lets permitted users register, edit, remove or deactivate suppliers and maintain
''' contacts. Initialised must run first, because it creates the shared database handler mDB, sets
''' the buttons by user rights and calls RefreshData. Selecting a supplier row fires
''' fgData_RowColChange, which stores mintSupplierId, sets the buttons and reloads the contact grid
''' through RefreshData_SupplierContacts. Add and edit actions open popup forms whose SaveSuccessful
''' events reload the matching grid and reselect the saved id. Deletions, deactivations and address
''' resets each run in one transaction, with the change logged through an update id before the data
''' is touched.
''' </summary>
Public Class ucFennofenSuppliers

#Region " Constants..."

    ''' <summary>
    ''' Column holding the supplier key, read to edit, delete and reselect a supplier after a
    ''' reload.
    ''' </summary>
    Private Const mColName_Id As String = "SUPPLIER_ID"
    Private Const mColName_Name As String = "ACCOUNT_NAME"

#End Region

#Region " Windows Control Code..."

    ''' <summary>
    ''' Index of the grid column the user last sorted on; -1 means no user sort, so only mstrSort
    ''' applies.
    ''' </summary>
    Private miSortColumn As Integer = -1
    Private miSortDirection As SortFlags = SortFlags.Descending

    ''' <summary>
    ''' Base sort clause appended after any user sort; when it is empty RefreshData puts back the
    ''' default sort by account name, and F5 empties it.
    ''' </summary>
    Private mstrSort As String = ""
    ''' <summary>
    ''' Sort clause of the contact view, always set to Full_Name on each contact load.
    ''' </summary>
    Private mstrSort2 As String = ""

    ''' <summary>
    ''' Id of the selected supplier, 0 when none; it filters the contact query and becomes the owner
    ''' of a new contact.
    ''' </summary>
    Private mintSupplierId As Integer = 0
    ''' <summary>
    ''' Id of the selected contact, 0 when none.
    ''' </summary>
    Private mintContactId As Integer = 0

    ''' <summary>
    ''' Handler shared by the load methods; DeleteData, DeleteData2 and ResetAddress replace it with
    ''' a new instance, so later loads run on the handler created last.
    ''' </summary>
    Private mDB As clsFennofenDBHandler

#End Region

#Region " Form Level Events..."

    ''' <summary>
    ''' Keeps the supplier grid inset by its own Left and Top on every side above the button panel;
    ''' with Left and Top of 10, a 775-wide panel whose buttons start at 550 gives a 755 by 530
    ''' grid. Layout errors are skipped.
    ''' </summary>
    Private Sub pnlData_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles pnlData.Resize

        On Error Resume Next

        With pnlData

            fgData.Width = .Width - (fgData.Left * 2)
            fgData.Height = pnlButtons.Top - (fgData.Top * 2)

        End With

    End Sub

    ''' <summary>
    ''' Right-aligns Remove, Edit and Register with 10 pixel gaps; a 775-wide panel with 90-wide
    ''' buttons puts them at 675, 575 and 475. In enquiry mode Remove is hidden, so Edit (shown as
    ''' View) moves into its place at the right edge.
    ''' </summary>
    Private Sub pnlButtons_Resize(sender As Object, e As EventArgs) Handles pnlButtons.Resize

        On Error Resume Next

        With pnlButtons

            btnDelete.Left = .Width - btnDelete.Width - 10
            btnEdit.Left = btnDelete.Left - btnEdit.Width - 10
            btnAdd.Left = btnEdit.Left - btnAdd.Width - 10

            If IsEnquiry Then
                btnEdit.Left = btnDelete.Left
            End If

        End With

    End Sub

    ''' <summary>
    ''' Same inset rule as pnlData_Resize, applied to the contact grid.
    ''' </summary>
    Private Sub pnlData2_Resize(sender As Object, e As EventArgs) Handles pnlData2.Resize

        On Error Resume Next

        With pnlData2

            fgData2.Width = .Width - (fgData2.Left * 2)
            fgData2.Height = pnlButtons2.Top - (fgData2.Top * 2)

        End With

    End Sub

    ''' <summary>
    ''' Right-aligns the contact buttons 10 pixels from the edge and 5 apart; a 271-wide panel with
    ''' 80-wide buttons puts Remove at 181, Edit at 96 and Add at 11.
    ''' </summary>
    Private Sub pnlButtons2_Resize(sender As Object, e As EventArgs) Handles pnlButtons2.Resize

        On Error Resume Next

        With pnlButtons2

            btnDeleteContact.Left = .Width - btnDeleteContact.Width - 10
            btnEditContact.Left = btnDeleteContact.Left - btnEditContact.Width - 5
            btnAddContact.Left = btnEditContact.Left - btnAddContact.Width - 5

        End With

    End Sub

    ''' <summary>
    ''' Sets up the control and loads the suppliers; it must be called before any other member
    ''' because it creates mDB. HeaderText goes back to the caller as the localised caption, with an
    ''' enquiry suffix in read-only mode. Returns True only when RefreshData succeeds; an exception
    ''' is shown and False is returned.
    ''' </summary>
    Friend Shadows Function Initialised(
                                   Optional ByRef HeaderText As String = "",
                                   Optional ByVal AccountType As String = "",
                                   Optional ByVal MenuNo As String = "000",
                                   Optional ByVal [Switch] As String = "") As Boolean

        Try

            Call SetBackColour(Me)

            mDB = New clsFennofenDBHandler

            With Me

                .AccessibleDescription = LGS("fennofenSuppliers", "Suppliers")
                HeaderText = .AccessibleDescription

            End With

            With Me

                ' Read-only users get View instead of Edit and none of the buttons that change
                ' data, contact buttons included.
                If IsEnquiry Then
                    HeaderText &= " - " & LGS("litEnquiry", "Enquiry")
                    btnAdd.Visible = False
                    btnDelete.Visible = False
                    btnEdit.Text = LGS("cmdView", "View")
                    btnAddContact.Visible = False
                    btnEditContact.Visible = False
                    btnDeleteContact.Visible = False
                Else
                    ' Register and Remove need the supplier registration right, which is separate
                    ' from the edit right checked by IsEnquiry.
                    btnAdd.Visible = FennofenUser.UserCanMaintain(clsFennofenUser.UserMaintenance.umSuppliers_Reg)
                    btnDelete.Visible = FennofenUser.UserCanMaintain(clsFennofenUser.UserMaintenance.umSuppliers_Reg)

                    btnAdd.Text = LGS("cmdRegister", "Register")
                    btnEdit.Text = LGS("cmdEdit", "Edit")
                    btnDelete.Text = LGS("fennofenRemove", "Remove")
                    btnExport.Text = LGS("cmdExport", "Export")

                    btnAddContact.Text = LGS("cmdAdd", "Add")
                    btnEditContact.Text = LGS("cmdEdit", "Edit")
                    btnDeleteContact.Text = LGS("fennofenRemove", "Remove")

                End If

            End With

            If RefreshData() Then
                RaiseEvent StatusChange("")
                Return True
            End If

        Catch ex As Exception

            MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)

        End Try

        Return False

    End Function

    ''' <summary>
    ''' Reloads the supplier grid for the current company and returns True on success. With Id above
    ''' 0 the row of that supplier is selected; otherwise the first data row is selected, or, when
    ''' there are no suppliers, the selection ids are cleared and the contact grid is reloaded
    ''' empty. Each stage records iStep, and the column being set up, so an error message shows
    ''' where the load stopped; errors return False.
    ''' </summary>
    Friend Function RefreshData(Optional ByVal Id As Integer = 0) As Boolean

        Dim iStep As Integer = 0

        Dim strSelect As String = ""
        Dim strSelect1 As String = ""
        Dim strSelect2 As String = ""
        Dim strColKey As String = ""

        Dim dgCellRange As CellRange = New CellRange

        Try

            Me.Cursor = Cursors.WaitCursor
            RaiseEvent StatusChange(LGS("litPleaseWait", "Please wait..."))

            iStep = 1

            ' Turns the numeric status into localised text inside the query, so the grid shows and
            ' sorts words rather than codes; any other value becomes NULL.
            strSelect1 &= "CASE VS.STATUS_FMA WHEN " & CInt(FennofenFMAStatuses.stFMAActive) & " THEN '" & LGS("fennofenStatusActive", "Active") & "' " &
                                     "WHEN " & CInt(FennofenFMAStatuses.stFMAInactive) & " THEN '" & LGS("fennofenStatusInactive", "Inactive") & "' " &
                                     "WHEN " & CInt(FennofenFMAStatuses.stFMAClosed) & " THEN '" & LGS("fennofenStatusClosed", "Closed") & "' " &
                                     "ELSE NULL END as STATUS_FMA,"


            ' Only active and inactive are mapped here, so any other STATUS_FENNOFEN value, closed
            ' included, shows as empty.
            strSelect1 &= "CASE VS.STATUS_FENNOFEN WHEN " & CInt(FennofenStatuses.stFENNOFENActive) & " THEN '" & LGS("fennofenStatusActive", "Active") & "' " &
                                     "WHEN " & CInt(FennofenStatuses.stFENNOFENInactive) & " THEN '" & LGS("fennofenStatusInactive", "Inactive") & "' " &
                                     "ELSE NULL END as STATUS_FENNOFEN,"

            ' Joins the ESPG01 name and address with the MASAS data of records 11 and 12 for the
            ' same key; ISNULL turns a missing record into an empty string so the whole value
            ' never becomes NULL. These columns are hidden in the grid but stay in the data view.
            strSelect2 = "E.Name_Address +  " &
                         "ISNULL((Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '11' and EUROBS.MASAS.G01_DBKEY = E.G01_DBKEY),'') +  " &
                         "ISNULL((Select Masas_Data From EUROBS.MASAS Where MASAS_REC_NUMBER = '12' and EUROBS.MASAS.G01_DBKEY = E.G01_DBKEY),'') " &
                         "FULL_NAME_ADDRESS, " &
                         "E.POSTCODE, " &
                         "E.COUNTRY"

            ' Account shows as its first character, a dot and the next six, so 1234567 becomes
            ' 1.234567. The LEFT JOIN keeps suppliers with no ESPG01 row and matches on company,
            ' account and '00', so company 01 and account 1234567 give 01123456700. SA_CODE_DESC
            ' is code and category joined by ' - ', or NULL when there is no code.
            strSelect = "SELECT VS.Supplier_Id, VS.Account_Name, " &
                               "Substring(VS.Account,1,1) + '.' + Substring(VS.Account,2,6) as Account, " &
                               "IIF(VS.SA_CODE IS NOT NULL, CONCAT(VS.SA_CODE, ' - ', VS.SA_Category), NULL) AS SA_CODE_DESC, " &
                               "Cast(VS.Restrict_Items_Only as bit) as AppItems, " &
                               "VS.Expense_Type_Name, " &
                               strSelect1 & strSelect2 & ",VS.Address_Id,VS.Address_Id_FMA " &
                         "FROM FENNOFEN.V_Suppliers VS " &
                         "LEFT JOIN EUROBS.ESPG01 E on G01_DBKey = VS.Company + VS.account + '00' " &
                         "WHERE VS.Company = ?"

            ' Parameters are bound in the order of the ? placeholders; the single one takes the
            ' company number.
            mDB.ResetData()
            mDB.SetData("@Company", FMACompany)
            iStep = 2

            Dim dvData As DataView = mDB.GetView(strSelect)

            With fgData

                iStep = 3

                ' Redraw stays off while the data is bound and the row reset, which also makes
                ' fgData_RowColChange ignore the row changes this causes.
                .Redraw = False
                .DataSource = dvData
                Application.DoEvents()

                iStep = 4

                ' With no base sort yet, suppliers are ordered by name; SortData puts any user
                ' column sort in front of it.
                If mstrSort.Length = 0 Then
                    mstrSort = "ACCOUNT_NAME Asc"
                End If

                Call SortData()

                iStep = 5

                ' The id column is hidden, but its values are still read to find and select
                ' suppliers.
                strColKey = "Supplier_Id"
                .Cols(strColKey).Visible = False

                strColKey = "Account_Name"
                ' Each header title goes into row 0 of its column through a one-cell range,
                ' replacing the field name put there by the binding.
                dgCellRange = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                dgCellRange.Data = LGS("fennofenSupplier", "Supplier")

                strColKey = "Account"
                dgCellRange = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                dgCellRange.Data = LGS("fennofenAccount", "Account")

                strColKey = "SA_CODE_DESC"
                dgCellRange = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                dgCellRange.Data = LGS("fennofenSpecialAuthCategoryShort", "SA Category")

                strColKey = "AppItems"
                dgCellRange = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)

                ' App. Items values are centred in their column.
                .Cols(.Cols(strColKey).Index).TextAlign = TextAlignEnum.CenterCenter
                dgCellRange.Data = LGS("fennofenApprovedItemsOnlyShort", "App. Items")

                strColKey = "Expense_Type_Name"
                dgCellRange = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                dgCellRange.Data = LGS("fennofenExpenseType", "Expense Type")

                strColKey = "STATUS_FMA"
                dgCellRange = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                dgCellRange.Data = "FMA " & LGS("fennofenStatus", "Status")

                strColKey = "STATUS_FENNOFEN"
                dgCellRange = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                dgCellRange.Data = "Fennofen " & LGS("fennofenStatus", "Status")

                strColKey = "FULL_NAME_ADDRESS"
                .Cols(strColKey).Visible = False

                strColKey = "POSTCODE"
                .Cols(strColKey).Visible = False

                strColKey = "COUNTRY"
                .Cols(strColKey).Visible = False

                strColKey = "Address_Id"
                .Cols(strColKey).Visible = False

                strColKey = "Address_Id_FMA"
                .Cols(strColKey).Visible = False

                strColKey = ""

                iStep = 6

                ' In the frozen columns every other data row, starting with the first, gets the
                ' grid's alternate back colour through a separate style; with no frozen columns
                ' the inner loop does nothing.
                Dim gsAlternate As CellStyle
                gsAlternate = .Styles.Add("altFrozen")
                gsAlternate.BackColor = .Styles.Alternate.BackColor

                For r As Integer = .Rows.Fixed To .Rows.Count - 1 Step 2
                    For c As Integer = 0 To .Cols.Frozen - 1
                        .SetCellStyle(r, c, gsAlternate)
                    Next
                Next

                iStep = 7

                ' Columns are sized to their content, then the two description columns are capped
                ' at 150 pixels so long text does not widen the grid.
                .AutoSizeRows()
                .AutoSizeCols()

                If .Cols(.Cols("SA_CODE_DESC").Index).Width > 150 Then
                    .Cols(.Cols("SA_CODE_DESC").Index).Width = 150
                End If

                If .Cols(.Cols("Expense_Type_Name").Index).Width > 150 Then
                    .Cols(.Cols("Expense_Type_Name").Index).Width = 150
                End If

                ' The selection is cleared before redraw is switched back on, so the row set
                ' further down is a real change that fires fgData_RowColChange.
                .Row = -1
                .Col = -1
                .Redraw = True

                iStep = 8

                ' The caption carries the supplier count; a view of 42 rows gives Suppliers (42).
                RaiseEvent HeaderChange(Me.AccessibleDescription & " (" & dvData.ToTable().Rows.Count & ")")

                Application.DoEvents()

                .Visible = True

                ' Buttons that need a selected supplier start disabled; selecting a row below
                ' enables them again through fgData_RowColChange.
                If Not IsEnquiry Then
                    btnEdit.Enabled = False
                    btnDelete.Enabled = False

                    btnAddContact.Enabled = False
                    btnEditContact.Enabled = False
                    btnDeleteContact.Enabled = False
                End If

                ' Export needs at least one supplier.
                btnExport.Enabled = (dvData.ToTable().Rows.Count > 0)

                ' Finds the requested supplier among the loaded rows and scrolls to it; if it is
                ' not there, no row is selected.
                If Id > 0 Then

                    iStep = 9

                    For r As Integer = .Rows.Fixed To .Rows.Count - 1
                        If Id = CInt(.Rows(r)(mColName_Id)) Then
                            .ShowCell(r, .Col)
                            .Row = r
                            Exit For
                        End If
                    Next

                Else

                    iStep = 10

                    If dvData.ToTable().Rows.Count > 0 Then
                        ' Selecting the first data row loads its contacts through
                        ' fgData_RowColChange.
                        .Row = .Rows.Fixed
                        .Col = 0
                    Else
                        ' With no suppliers no row change happens, so the contacts are cleared
                        ' directly by loading them for supplier 0.
                        iStep = 11
                        mintSupplierId = 0
                        mintContactId = 0
                        Call RefreshData_SupplierContacts()
                    End If
                End If

            End With

            RefreshData = True

        Catch ex As Exception

            ' Stage and column key go into the exception data so the error message shows where the
            ' load stopped.
            If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
            If strColKey.Length > 0 Then ex.Data.Add("TJ_ColKey", strColKey)

            MsgBoxTJ(LGS("msgErrorSearching", "An error occurred whilst searching."),
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title,,, ex)

        End Try

        ' Runs after success and failure alike, so the cursor and status line are always reset.
        Me.Cursor = Cursors.Default
        RaiseEvent StatusChange("")

    End Function

    ''' <summary>
    ''' Sorts the bound DataView rather than the grid, and RefreshData calls it again, so a user
    ''' sort survives reloads until F5. A descending user sort on the Account column with the
    ''' default base gives "Account DESC, ACCOUNT_NAME Asc"; with no user column only the base
    ''' clause is used.
    ''' </summary>
    Private Sub SortData()

        Dim strSort As String = ""

        If miSortColumn > -1 Then
            strSort &= fgData.Cols(miSortColumn).Name
            If miSortDirection = SortFlags.Ascending Then
                strSort &= " ASC, "
            Else
                strSort &= " DESC, "
            End If
        End If

        strSort &= mstrSort

        CType(fgData.DataSource, DataView).Sort = strSort

    End Sub

    ''' <summary>
    ''' Replaces the grid's own sort: the chosen column and direction are stored and applied to the
    ''' DataView, and Handled stops the grid sorting by itself.
    ''' </summary>
    Private Sub fgData_BeforeSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles fgData.BeforeSort
        miSortColumn = e.Col
        miSortDirection = e.Order
        Call SortData()
        ' Cancel the event to prevent default sort operation
        e.Handled = True
    End Sub

    ''' <summary>
    ''' After a sort another supplier may sit under the current row, so the row-change logic runs
    ''' again to update the ids, buttons and contacts.
    ''' </summary>
    Private Sub fgData_AfterSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles fgData.AfterSort
        fgData_RowColChange(fgData, Nothing)
    End Sub

    ''' <summary>
    ''' Keeps mintSupplierId, the buttons and the contact grid in step with the selected supplier.
    ''' It does nothing while Redraw is off, so rebinding in RefreshData loads no contacts for
    ''' passing rows. The reset-address link shows whenever the supplier has its own ADDRESS_ID,
    ''' whether or not an FMA address id is also set.
    ''' </summary>
    Private Sub fgData_RowColChange(ByVal sender As Object,
                                    ByVal e As EventArgs) Handles fgData.RowColChange

        Try

            With fgData

                If .Redraw = False Then Exit Sub

                If .Row >= .Rows.Fixed Then

                    ' Column 0 of the row is read as the supplier id; a new supplier clears the
                    ' contact selection.
                    mintSupplierId = CInt(.Rows(.Row)(0))
                    mintContactId = 0

                    If Not IsEnquiry Then

                        btnEdit.Enabled = True
                        btnDelete.Enabled = True

                        btnAddContact.Enabled = True
                        ' Contact Edit and Remove wait until a contact row is selected in fgData2.
                        btnEditContact.Enabled = False
                        btnDeleteContact.Enabled = False

                        If Not IsDBNull(.Rows(.Row)("ADDRESS_ID")) And Not IsDBNull(.Rows(.Row)("ADDRESS_ID_FMA")) Then
                            lblResetAddress.Visible = True
                        ElseIf Not IsDBNull(.Rows(.Row)("ADDRESS_ID")) Then
                            lblResetAddress.Visible = True
                        Else
                            lblResetAddress.Visible = False
                        End If

                    End If

                Else

                    mintSupplierId = 0
                    mintContactId = 0

                    If Not IsEnquiry Then
                        btnEdit.Enabled = False
                        btnDelete.Enabled = False

                        btnAddContact.Enabled = False
                        btnEditContact.Enabled = False
                        btnDeleteContact.Enabled = False

                        lblResetAddress.Visible = False
                    End If

                End If

                ' Contacts are reloaded in both branches; with no selection mintSupplierId is 0.
                Call RefreshData_SupplierContacts()

            End With

        Catch ex As Exception

            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".",
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title,,, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Double-click acts as Edit (or View) only when that button is visible and enabled, so the
    ''' same rights apply.
    ''' </summary>
    Private Sub fgData_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles fgData.DoubleClick
        If btnEdit.Visible AndAlso btnEdit.Enabled Then btnEdit_Click(Me, Nothing)
    End Sub

    Private Sub fgData_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles fgData.KeyDown
        ' The Delete key passes the same visible-and-enabled check as the Remove button; F5 drops
        ' the user sort and the base sort, then reloads with the first row selected.
        If e.KeyCode = Keys.Delete Then
            If btnDelete.Visible AndAlso btnDelete.Enabled Then btnDelete_Click(Me, Nothing)
        ElseIf e.KeyCode = Keys.F5 Then
            miSortDirection = SortFlags.Descending
            miSortColumn = -1
            mstrSort = ""
            RefreshData()
        End If
    End Sub

    ''' <summary>
    ''' Exports the supplier grid to Excel under a heading: row 0 of strReportHead holds the
    ''' caption, row 2 the creation date and time from the server clock, and row 1 is left empty.
    ''' The supplier buttons are disabled while it runs.
    ''' </summary>
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click

        Try

            Dim strReportHead(,) As String = New String(2, 0) {}
            Dim dtmNow As Date

            Me.Cursor = Cursors.WaitCursor
            pnlButtons.Enabled = False

            strReportHead(0, 0) = Me.AccessibleDescription
            dtmNow = ServerDateTime()
            strReportHead(2, 0) = LGS("litCreatedOnAt", "Created on %1 at %2", Nothing, FormatDateTime(dtmNow, DateFormat.ShortDate), FormatDateTime(dtmNow, DateFormat.ShortTime))

            With fgData

                .Focus()
                .Redraw = False
                ' Alternate row banding is cleared for the export and afterwards set to a fixed
                ' light yellow rather than to its earlier value.
                .Styles.Alternate.Clear()
                SendFlexGridToExcel(New C1.Win.C1FlexGrid.C1FlexGrid() {fgData}, strReportHead)
                .Styles.Alternate.BackColor = Color.FromArgb(255, 255, 220)
                .Redraw = True

            End With

            Application.DoEvents()
            pnlButtons.Enabled = True
            Me.Cursor = Cursors.Default

        Catch ex As Exception

            fgData.Styles.Alternate.BackColor = Color.FromArgb(255, 255, 220)
            fgData.Redraw = True
            pnlButtons.Enabled = True
            Me.Cursor = Cursors.Default

            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".",
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title,,, ex)

        End Try

    End Sub

#End Region

#Region " Suppliers Buttons..."

#Region " Header Form Code..."

    ''' <summary>
    ''' Form used to register a supplier, created afresh on each use; its SaveSuccessful opens the
    ''' new supplier in mfEditPopup.
    ''' </summary>
    Private WithEvents mfAddPopup As New frmFennofenPopupLists
    ''' <summary>
    ''' Supplier details form for viewing or editing; its SaveSuccessful reloads the list and
    ''' reselects the saved supplier.
    ''' </summary>
    Private WithEvents mfEditPopup As New frmFennofenSupplierDetails

    ''' <summary>
    ''' Opens the list popup in supplier-details mode through the host form, which must be a
    ''' frmFMAFennofen or the cast fails and the error is shown.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click

        Try

            mfAddPopup = New frmFennofenPopupLists
            mfAddPopup.Initialised(frmFennofenPopupLists.ListTypes.ltSupplier)
            CType(ParentForm, frmFMAFennofen).ShowPopup(mfAddPopup)

        Catch ex As Exception

            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".",
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title,,, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the selected supplier in the details form, in enquiry mode for read-only users. The
    ''' grid and button are disabled while the popup opens and restored in Finally, the button to
    ''' the enabled state it had on entry.
    ''' </summary>
    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click

        Dim bEnabledStatusValue As Boolean = btnEdit.Enabled

        Try

            With fgData

                If .Row >= .Rows.Fixed Then

                    .Enabled = False
                    btnEdit.Enabled = False

                    ' Start the Edit Form...

                    Dim edtFormMode As ContactFormOpenMode = ContactFormOpenMode.cfomEdit
                    If IsEnquiry Then
                        edtFormMode = ContactFormOpenMode.cfomEnquiry
                    End If

                    mfEditPopup = New frmFennofenSupplierDetails
                    mfEditPopup.Updated(edtFormMode, .Rows(.Row)(mColName_Id),)
                    CType(ParentForm, frmFMAFennofen).ShowPopup(mfEditPopup)

                End If

            End With

        Catch ex As Exception

            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".",
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title,,, ex)

        Finally

            fgData.Enabled = True
            btnEdit.Enabled = bEnabledStatusValue

        End Try

    End Sub

    ''' <summary>
    ''' Removes the selected supplier after confirmation. A supplier with any purchase orders is
    ''' only made inactive, after a second OK; otherwise a supplier that is an approved supplier of
    ''' items needs a further Yes before the full delete. After success the list reloads and selects
    ''' a neighbouring supplier.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click

        Dim iSupplierId As Integer = 0
        Dim iOrders As Integer = 0

        Try

            With fgData

                If .Row >= .Rows.Fixed Then

                    If MsgBoxTJ(LGS("Supp0001", "Are you sure you want to remove this Supplier?"),
                        MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Title) = DialogResult.No Then
                        Exit Sub
                    End If

                    iSupplierId = CInt(.Rows(.Row)(mColName_Id))
                    ' The order count decides between deactivation and deletion in DeleteData.
                    iOrders = CInt(GetField("Select Count(Supplier_ID) From FENNOFEN.PURCH_ORDERS Where Supplier_ID = " & iSupplierId))

                    If iOrders > 0 Then

                        If MsgBoxTJ(LGS("Supp0007", "Deletion of a Supplier that has order history is not allowed. Status will be set to ""Inactive""."),
                        MessageBoxButtons.OKCancel Or MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Title) = DialogResult.Cancel Then

                            Exit Sub

                        End If

                    Else

                        Dim NumOfItemSupplierRecordsExists As Double = CDbl(GetField("SELECT COUNT(SUPPLIER_ID) FROM FENNOFEN.Item_Suppliers WHERE Supplier_Id = " & iSupplierId))
                        If NumOfItemSupplierRecordsExists > 0 Then

                            If MsgBoxTJ(LGS("Supp0010", "Warning: The Supplier is an Approved Supplier of Items, are you sure that you want to Remove this Supplier?"),
                                       MessageBoxButtons.YesNo Or MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Title) = DialogResult.No Then

                                Exit Sub

                            End If

                        End If

                    End If

                    If DeleteData(iSupplierId, iOrders) Then

                        ' The grid still shows the old rows here, so the neighbour comes from
                        ' them: the next row if any, else the previous data row, else none. With
                        ' data rows 1 to 5, removing row 3 or row 5 selects the supplier of row 4,
                        ' and removing the only row passes 0 so the first row is selected.
                        If .Row < .Rows.Count - 1 Then
                            iSupplierId = CInt(.Rows(.Row + 1)(mColName_Id))
                        ElseIf .Row > .Rows.Fixed Then
                            iSupplierId = CInt(.Rows(.Row - 1)(mColName_Id))
                        Else
                            iSupplierId = 0
                        End If

                        RefreshData(iSupplierId)

                    End If

                End If

            End With

        Catch ex As Exception

            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".",
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title,,, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Deactivates or deletes a supplier in one transaction, logging the change through an update
    ''' id first. With iOrders above 0 only its status is set to inactive; otherwise its contacts,
    ''' item links, address details and addresses are deleted before the supplier row. Any failure
    ''' rolls the transaction back, shows the error with the id and stage, and returns False.
    ''' </summary>
    Private Function DeleteData(ByVal Id As Integer,
                                ByVal iOrders As Integer) As Boolean

        Dim iStep As Integer = 0
        Dim strSQL As String = ""
        Dim iUpdateId As Integer = 0

        ' A new handler is created for the transaction and stays in mDB for later loads.
        mDB = New clsFennofenDBHandler

        Try

            iStep = 1
            mDB.Begin()
            iStep = 2
            iUpdateId = mDB.GetUpdateId("SUPPLIERS", UpdateLogTypes.ultDeleted, Id)

            If iOrders > 0 Then
                ' Mark the Supplier as inactive...
                iStep = 3
                strSQL = "Update FENNOFEN.Suppliers Set Status = ?, Update_Id = ? Where Supplier_Id = ?"
                mDB.ResetData()
                mDB.SetData("@Status", FennofenStatuses.stFENNOFENInactive)
                mDB.SetData("@Update_Id", iUpdateId)
                mDB.SetData("@Supplier_Id", Id)
                mDB.UpdateSQL(strSQL)
            Else
                ' Delete the Suppliers...
                iStep = 4
                ' Dependent rows go first; the address deletes below take their ids from the
                ' supplier row, so that row must remain until the last step.
                strSQL = "Delete From FENNOFEN.Supplier_Contacts Where Supplier_Id = ?"
                mDB.ResetData()
                mDB.SetData("@Supplier_Id", Id)
                mDB.UpdateSQL(strSQL)

                iStep = 5
                strSQL = "Delete From FENNOFEN.Item_Suppliers Where Supplier_Id = ?"
                mDB.ResetData()
                mDB.SetData("@Supplier_Id", Id)
                mDB.UpdateSQL(strSQL)

                iStep = 6
                strSQL = "Delete From FENNOFEN.Address_Details Where Address_Id In (Select Address_Id From FENNOFEN.Suppliers Where Supplier_Id = ?)"
                mDB.ResetData()
                mDB.SetData("@Supplier_Id", Id)
                mDB.UpdateSQL(strSQL)

                iStep = 7
                strSQL = "Delete From FENNOFEN.Address_Details_FMA Where Address_Id In (Select Address_Id_FMA From FENNOFEN.Suppliers Where Supplier_Id = ?)"
                mDB.ResetData()
                mDB.SetData("@Supplier_Id", Id)
                mDB.UpdateSQL(strSQL)

                iStep = 8
                ' One statement removes both addresses, so the supplier id is bound once for each
                ' placeholder.
                strSQL = "Delete From FENNOFEN.ADDRESSES Where Address_Id In (Select Address_Id From FENNOFEN.Suppliers Where Supplier_Id = ?)" &
                    " Or Address_Id In (Select Address_Id_FMA From FENNOFEN.Suppliers Where Supplier_Id = ?)"
                mDB.ResetData()
                mDB.SetData("@Supplier_Id", Id)
                mDB.SetData("@Supplier_Id2", Id)
                mDB.UpdateSQL(strSQL)

                iStep = 9
                strSQL = "Delete From FENNOFEN.Suppliers Where Supplier_Id = ?"
                mDB.ResetData()
                mDB.SetData("@Supplier_Id", Id)
                mDB.UpdateSQL(strSQL)

            End If

            iStep = 10
            mDB.Commit()
            Return True

        Catch ex As Exception

            mDB.Rollback()

            If Id > 0 Then ex.Data.Add("TJ_Id", Id)
            If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
            If mDB IsNot Nothing Then mDB.SetExData(ex)

            MsgBoxTJ(LGS("msgFailSave", "Unable to save data"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title,,, ex)

        End Try

        Application.DoEvents()
        Return False

    End Function

#End Region

#Region " Suppliers Contact Buttons..."

    ''' <summary>
    ''' Loads the active contacts of mintSupplierId into fgData2, sorted by name, under two header
    ''' rows: row 1 holds the column titles and row 0 a merged Contacts caption. With Id above 0
    ''' that contact is selected; otherwise the contact selection is cleared and its Edit and Remove
    ''' buttons are disabled. Errors are shown with the stage and column key.
    ''' </summary>
    Private Sub RefreshData_SupplierContacts(Optional ByVal Id As Integer = 0)

        Dim iStep As Integer = 0

        Dim strSelect As String = ""
        Dim strColKey As String = ""

        Dim dgCellRange As CellRange = New CellRange

        Try

            Me.Cursor = Cursors.WaitCursor

            iStep = 1
            strSelect = "SELECT Supplier_Contact_Id, Full_Name, Phone, Phone_Ext, Mobile, Email " &
                        " FROM FENNOFEN.Supplier_Contacts " &
                        " WHERE Supplier_ID = ? AND Status = ?"

            mDB.ResetData()
            mDB.SetData("@Supplier_ID", mintSupplierId)
            mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)
            iStep = 2

            Dim dvData As DataView = mDB.GetView(strSelect)

            With fgData2

                iStep = 3
                .Redraw = False
                .DataSource = dvData
                Application.DoEvents()

                ' Row 0 may merge, so the equal captions written into it show as one band.
                .Rows(0).AllowMerging = True

                iStep = 4
                mstrSort2 = "Full_Name"
                CType(.DataSource, DataView).Sort = mstrSort2

                iStep = 5

                strColKey = "Supplier_Contact_Id"
                .Cols(strColKey).Visible = False

                strColKey = "Full_Name"
                dgCellRange = .GetCellRange(1, .Cols(strColKey).Index, 1, .Cols(strColKey).Index)
                dgCellRange.Data = LGS("fennofenName", "Name")

                strColKey = "Phone"
                dgCellRange = .GetCellRange(1, .Cols(strColKey).Index, 1, .Cols(strColKey).Index)
                dgCellRange.Data = LGS("fennofenPhone", "Phone")

                strColKey = "Phone_Ext"
                dgCellRange = .GetCellRange(1, .Cols(strColKey).Index, 1, .Cols(strColKey).Index)
                dgCellRange.Data = LGS("fennofenExtension", "Extension")

                strColKey = "Mobile"
                dgCellRange = .GetCellRange(1, .Cols(strColKey).Index, 1, .Cols(strColKey).Index)
                dgCellRange.Data = LGS("fennofenMobile", "Mobile")

                strColKey = "Email"
                dgCellRange = .GetCellRange(1, .Cols(strColKey).Index, 1, .Cols(strColKey).Index)
                dgCellRange.Data = LGS("fennofenEmail", "E-mail")

                ' Writes the caption into row 0 from column 1 to the Email column so the merge
                ' joins it into one cell.
                dgCellRange = .GetCellRange(0, 1, 0, .Cols(strColKey).Index)
                dgCellRange.Data = "Contacts"

                strColKey = ""
                iStep = 7

                ' The selection is cleared while redraw is still off, so fgData2_RowColChange
                ' ignores it; the Else branch below does the reset instead.
                .Row = -1
                .Col = -1
                .Redraw = True

                If dvData.ToTable().Rows.Count > 0 Then
                    .ShowCell(.Rows.Fixed, .Col)
                Else
                    .ShowCell(.Row, .Col)
                End If

                If Id > 0 Then

                    iStep = 8

                    ' Selecting the row fires fgData2_RowColChange, which stores the contact id
                    ' and enables its buttons.
                    For r As Integer = .Rows.Fixed To .Rows.Count - 1
                        If Id = .Rows(r)(0) Then
                            .ShowCell(r, .Col)
                            .Row = r
                            Exit For
                        End If
                    Next

                Else

                    mintContactId = 0

                    btnEditContact.Enabled = False
                    btnDeleteContact.Enabled = False

                End If

                Application.DoEvents()

                .Visible = True

            End With

        Catch ex As Exception

            If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
            If strColKey.Length > 0 Then ex.Data.Add("TJ_ColKey", strColKey)

            MsgBoxTJ(LGS("msgErrorSearching", "An error occurred whilst searching."),
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title,,, ex)

        End Try

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' After a sort another contact may sit under the current row, so the row-change logic runs
    ''' again.
    ''' </summary>
    Private Sub fgData2_AfterSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles fgData2.AfterSort
        fgData2_RowColChange(fgData2, Nothing)
    End Sub

    ''' <summary>
    ''' Tracks the selected contact and enables its Edit and Remove only for a data row and for
    ''' users who can edit; row changes are ignored while the grid is being rebound.
    ''' </summary>
    Private Sub fgData2_RowColChange(ByVal sender As Object,
                                     ByVal e As EventArgs) Handles fgData2.RowColChange

        Try

            With fgData2

                If .Redraw = False Then Exit Sub

                If .Row >= .Rows.Fixed Then

                    mintContactId = CInt(.Rows(.Row)(0))

                    If Not IsEnquiry Then

                        btnEditContact.Enabled = True
                        btnDeleteContact.Enabled = True

                    End If

                Else

                    mintContactId = 0

                    If Not IsEnquiry Then
                        btnEditContact.Enabled = False
                        btnDeleteContact.Enabled = False
                    End If

                End If

            End With

        Catch ex As Exception

            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".",
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title,,, ex)

        End Try

    End Sub

    Private Sub fgData2_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles fgData2.DoubleClick
        ' Double-click acts as contact Edit only when that button is visible and enabled.
        If btnEditContact.Visible AndAlso btnEditContact.Enabled Then btnEditContact_Click(Me, Nothing)
    End Sub

    Private Sub fgData2_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles fgData2.KeyDown
        ' The Delete key removes a contact only when the Remove button is visible and enabled.
        If e.KeyCode = Keys.Delete Then
            If btnDeleteContact.Visible AndAlso btnDeleteContact.Enabled Then btnDeleteContact_Click(Me, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' One form serves adding and editing contacts; its SaveSuccessful reloads the contacts and
    ''' selects the saved one.
    ''' </summary>
    Private WithEvents mfAddEditContactPopup As New frmFennofenContactDetails

    Private Sub btnAddContact_Click(sender As Object, e As EventArgs) Handles btnAddContact.Click

        Try

            mfAddEditContactPopup = New frmFennofenContactDetails
            ' The new contact belongs to mintSupplierId, so Add is enabled only once a supplier is
            ' selected.
            mfAddEditContactPopup.Updated(ContactFormOpenMode.cfomAdd, 0, mintSupplierId)
            CType(ParentForm, frmFMAFennofen).ShowPopup(mfAddEditContactPopup)

        Catch ex As Exception

            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".",
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title,,, ex)

        End Try

    End Sub

    Private Sub btnEditContact_Click(sender As Object, e As EventArgs) Handles btnEditContact.Click

        Try

            With fgData2

                If .Row >= .Rows.Fixed Then

                    mfAddEditContactPopup = New frmFennofenContactDetails
                    ' The contact id is read from column 0 of the selected row.
                    mfAddEditContactPopup.Updated(ContactFormOpenMode.cfomEdit, .Rows(.Row)(0))
                    CType(ParentForm, frmFMAFennofen).ShowPopup(mfAddEditContactPopup)

                End If

            End With

        Catch ex As Exception

            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".",
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title,,, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Removes the selected contact after confirmation, then reloads the contacts and selects a
    ''' neighbour by the same next, previous or none rule as for suppliers; iUserId holds the
    ''' contact id.
    ''' </summary>
    Private Sub btnDeleteContact_Click(sender As Object, e As EventArgs) Handles btnDeleteContact.Click

        Dim iUserId As Integer = 0

        Try

            With fgData2

                If .Row >= .Rows.Fixed Then

                    iUserId = CInt(.Rows(.Row)(0))

                    If MsgBoxTJ(LGS("Supp0008", "Are you sure that you want to remove this contact from this supplier?"),
                        MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Title) = DialogResult.No Then
                        Exit Sub
                    End If

                    If DeleteData2(iUserId) Then

                        If .Row < .Rows.Count - 1 Then
                            iUserId = CInt(.Rows(.Row + 1)(0))
                        ElseIf .Row > .Rows.Fixed Then
                            iUserId = CInt(.Rows(.Row - 1)(0))
                        Else
                            iUserId = 0
                        End If

                        RefreshData_SupplierContacts(iUserId)

                    End If

                End If

            End With

        Catch ex As Exception

            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".",
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title,,, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Removes a contact by setting its status to inactive instead of deleting it; since
    ''' RefreshData_SupplierContacts lists only active contacts, it drops out of the grid. The log
    ''' entry and update form one transaction, rolled back and reported on failure.
    ''' </summary>
    Private Function DeleteData2(ByVal Id As Integer) As Boolean

        Dim iStep As Integer = 0
        Dim strSQL As String = ""
        Dim iUpdateId As Integer = 0

        mDB = New clsFennofenDBHandler

        Try

            iStep = 1
            mDB.Begin()
            iStep = 2
            iUpdateId = mDB.GetUpdateId("SUPPLIER_CONTACTS", UpdateLogTypes.ultDeleted, Id)
            iStep = 3

            strSQL = "Update FENNOFEN.SUPPLIER_CONTACTS Set Status = ?, Update_Id = ? Where Supplier_Contact_Id = ?"
            mDB.ResetData()
            mDB.SetData("@Status", FennofenStatuses.stFENNOFENInactive)
            mDB.SetData("@Update_Id", iUpdateId)
            mDB.SetData("@Contact_Id", Id)
            mDB.UpdateSQL(strSQL)

            iStep = 3
            mDB.Commit()
            Return True

        Catch ex As Exception

            mDB.Rollback()

            If Id > 0 Then ex.Data.Add("TJ_Id", Id)
            If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
            If mDB IsNot Nothing Then mDB.SetExData(ex)

            MsgBoxTJ(LGS("msgFailSave", "Unable to save data"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title,,, ex)

        End Try

        Application.DoEvents()
        Return False

    End Function

#End Region

#End Region

#Region " Label Form Events..."

    ''' <summary>
    ''' Resets the selected supplier's address after confirmation and reloads the list with the same
    ''' supplier selected.
    ''' </summary>
    Private Sub lblResetAddress_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) _
        Handles lblResetAddress.LinkClicked

        Dim iSupplierId As Integer = 0

        Try

            With fgData

                If .Row >= .Rows.Fixed Then

                    iSupplierId = CInt(.Rows(.Row)(0))

                    If MsgBoxTJ(LGS("Supp0005", "Are you sure you want to reset this Suppliers address ?"),
                        MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Title) = DialogResult.No Then
                        Exit Sub
                    End If

                    If ResetAddress(iSupplierId) Then

                        Call RefreshData(iSupplierId)

                    End If

                End If

            End With

        Catch ex As Exception

            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".",
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title,,, ex)

        End Try

    End Sub

#End Region

#Region " Class Level Methods..."

    ''' <summary>
    ''' Clears the supplier's own Address_Id and leaves Address_Id_FMA as it is, so after the reload
    ''' the link is hidden for that supplier. The change is logged as a modification with the note
    ''' Use FMA Adr and runs in one transaction; a failure rolls back, is reported and returns
    ''' False.
    ''' </summary>
    Private Function ResetAddress(ByVal Id As Integer) As Boolean

        Dim iStep As Integer = 0
        Dim strSQL As String = ""
        Dim iUpdateId As Integer = 0

        mDB = New clsFennofenDBHandler

        Try

            iStep = 1
            mDB.Begin()
            iStep = 2

            iUpdateId = mDB.GetUpdateId("SUPPLIERS", UpdateLogTypes.ultModified, Id, "Use FMA Adr")

            iStep = 3

            strSQL = "Update FENNOFEN.SUPPLIERS Set Address_Id = ?, Update_Id = ? Where Supplier_Id = ?"
            mDB.ResetData()
            mDB.SetData("@Address_Id", DBNull.Value)
            mDB.SetData("@Update_Id", iUpdateId)
            mDB.SetData("@Supplier_Id", Id)
            mDB.UpdateSQL(strSQL)

            iStep = 3
            mDB.Commit()
            Return True

        Catch ex As Exception

            mDB.Rollback()

            If Id > 0 Then ex.Data.Add("TJ_Id", Id)
            If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
            If mDB IsNot Nothing Then mDB.SetExData(ex)

            MsgBoxTJ(LGS("msgFailSave", "Unable to save data"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title,,, ex)

        End Try

        Application.DoEvents()
        Return False

    End Function

    Private Sub mfEditPopup_SaveSuccessful(ByVal Id As Integer) Handles mfEditPopup.SaveSuccessful
        ' Reloads and keeps the saved supplier selected.
        RefreshData(Id)
    End Sub

    ''' <summary>
    ''' A successful registration hands back the new supplier's id, which opens in the details form
    ''' for further editing; nothing opens unless Id passes IsNumber.
    ''' </summary>
    Private Sub mfAddPopup_SaveSuccessful(ByVal Id As Object,
                                          ByVal List As frmFennofenPopupLists.ListTypes) _
    Handles mfAddPopup.SaveSuccessful

        ' Show the selected item to allow it to be edited and saved...

        If IsNumber(Id) Then
            mfEditPopup = New frmFennofenSupplierDetails
            mfEditPopup.Updated(ContactFormOpenMode.cfomAdd, 0, Id)
            CType(ParentForm, frmFMAFennofen).ShowPopup(mfEditPopup)
        End If

    End Sub

    Private Sub mfAddEditContactPopup_SaveSuccessful(ByVal Id As Integer) Handles mfAddEditContactPopup.SaveSuccessful
        ' Reloads the contacts and selects the saved one.
        RefreshData_SupplierContacts(Id)
    End Sub

#End Region

#Region " Class Level Properties..."

    ''' <summary>
    ''' Company number of the current user, used as the supplier filter; with CaptionRight the
    ''' company name follows after a space.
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

    ''' <summary>
    ''' Message box title built from the caption, giving FMA-Fennofen [Suppliers] for the default
    ''' caption.
    ''' </summary>
    Friend ReadOnly Property Title As String
        Get
            Return "FMA-Fennofen [" & Me.AccessibleDescription & "]"
        End Get
    End Property

    ''' <summary>
    ''' True for enquiry-type users and for any user without the supplier edit right; worked out on
    ''' every read, so a change of rights takes effect at once.
    ''' </summary>
    Friend ReadOnly Property IsEnquiry As Boolean

        Get

            Dim booReturn As Boolean = FennofenUser.UserType = clsFennofenUser.FENNOFENUserType.utEnquiry
            If booReturn = False Then booReturn = (FennofenUser.UserCanMaintain(clsFennofenUser.UserMaintenance.umSuppliers_Edit) = False)
            Return booReturn

        End Get

    End Property

#End Region

#Region " UserControl Events..."

    Public Event AcceptButton(ByVal btn As Button)
    Public Event CancelButton(ByVal btn As Button)
    ''' <summary>
    ''' Raised by RefreshData with the caption and the supplier count.
    ''' </summary>
    Public Event HeaderChange(ByVal Text As String)
    ''' <summary>
    ''' Raised with a wait message while suppliers load and with an empty string afterwards.
    ''' </summary>
    Public Event StatusChange(ByVal Text As String)

#End Region

End Class
