''' <summary>
''' Drives a two-pane maintenance screen: the left grid lists the current company's active expense
''' types, and the right grid lists the nominal accounts linked to whichever expense type is
''' selected. Initialised must run first, because it creates the shared database handler, sets
''' enquiry or edit mode and does the first RefreshData. Selecting a row in the left grid stores its
''' id and its undotted primary account in fields. The nominal query, the add and remove buttons and
''' their database writes all read those fields. Adds and edits go through popup forms hosted by the
''' parent frmFMAFennofen, and their save events trigger a reload. Deletions and link changes run in
''' transactions on a fresh handler, and HeaderChange and StatusChange let the host show counts and
''' progress.
''' </summary>
Public Class ucFennofenExpenses
#Region " Events "
    Public Event AcceptButton(ByVal btn As Button)
    Public Event CancelButton(ByVal btn As Button)
    ''' <summary>
    ''' Raised by RefreshData with the caption followed by the number of listed expense types in
    ''' brackets.
    ''' </summary>
    Public Event HeaderChange(ByVal Text As String)
    ''' <summary>
    ''' Raised with a wait message before loading, and with an empty string once loading or
    ''' initialisation ends.
    ''' </summary>
    Public Event StatusChange(ByVal Text As String)
#End Region

#Region " Control Declarations "
    ''' <summary>
    ''' Names of the key and name fields in the query result; the grid finds columns by these names,
    ''' so they must match the SELECT.
    ''' </summary>
    Private Const mColName_Id As String = "EXPENSE_TYPE_ID"
    Private Const mColName_Name As String = "EXPENSE_TYPE_NAME"
    ''' <summary>
    ''' Index of the grid column the user last sorted on; -1 means no column is chosen, so only the
    ''' base sort in mstrSort applies.
    ''' </summary>
    Private miSortColumn As Integer = -1
    Private miSortDirection As C1.Win.C1FlexGrid.SortFlags = C1.Win.C1FlexGrid.SortFlags.Descending
    ''' <summary>
    ''' Base sort appended after any user column, so ties still order by name; RefreshData sets it
    ''' to the name ascending whenever it is empty.
    ''' </summary>
    Private mstrSort As String = ""
    ''' <summary>
    ''' Sort text for the nominal grid's view; RefreshData_Nominals always sets it to the account
    ''' ascending.
    ''' </summary>
    Private mstrSort2 As String = ""
    ''' <summary>
    ''' Id of the expense type selected in the left grid, 0 when none; the nominal query, the
    ''' add-nominal popup and both nominal write methods read it.
    ''' </summary>
    Private mintExpenseTypeId As Integer = 0
    ''' <summary>
    ''' Primary account of the selected row with its dot removed, used to refuse unlinking that
    ''' account.
    ''' </summary>
    Private mstrPrimaryAccount As String = ""
#End Region

#Region " Variables "
    Private fPopup As frmFennofenExpenseType
    ''' <summary>
    ''' Handler shared by every query. Initialised creates it, and each write method replaces it
    ''' with a new instance before opening its transaction, so later reads run on the replaced one.
    ''' </summary>
    Private mDB As clsFennofenDBHandler
#End Region

#Region " Control Properties "
    ''' <summary>
    ''' Returns the current user's company number, which every query uses as its company parameter;
    ''' with CaptionRight set, the company name is appended after a space.
    ''' </summary>
    Friend Overloads ReadOnly Property FMACompany(Optional ByVal CaptionRight As Boolean = False) As String
        Get
            If CaptionRight Then
                FMACompany = gApp.CurrentFMAUser.Company.Number & " " & gApp.CurrentFMAUser.Company.Name
            Else
                FMACompany = gApp.CurrentFMAUser.Company.Number
            End If
        End Get
    End Property
    ''' <summary>
    ''' Used as the caption of every message box; it wraps the translated screen name set by
    ''' Initialised.
    ''' </summary>
    Friend ReadOnly Property Title() As String
        Get
            Title = "FMA-Fennofen [" & Me.AccessibleDescription & "]"
        End Get
    End Property
    ''' <summary>
    ''' Read afresh on each use. It is true for an enquiry-type user and also for any other user who
    ''' lacks the expense-type edit right, so both get the read-only layout.
    ''' </summary>
    Friend ReadOnly Property IsEnquiry() As Boolean
        Get
            IsEnquiry = (FennofenUser.UserType = clsFennofenUser.FENNOFENUserType.utEnquiry)
            If Not IsEnquiry Then IsEnquiry = (Not FennofenUser.UserCanMaintain(clsFennofenUser.UserMaintenance.umExpenseTypes_Edit))
        End Get
    End Property
#End Region

#Region " Form Methods "
    ''' <summary>
    ''' Must run before the control is used: it creates mDB, translates captions, hides or relabels
    ''' buttons for enquiry mode and loads the grid. HeaderText is ByRef and comes back holding the
    ''' caption, with the enquiry suffix when the user is read-only. Returns True only when
    ''' RefreshData succeeds; a failed load or any exception gives False.
    ''' </summary>
    Friend Function Initialised(Optional ByRef HeaderText As String = "", Optional ByVal AccountType As String = "", Optional ByVal MenuNo As String = "000", Optional ByVal Switch As String = "") As Boolean
        Try
            Call SetBackColour(Me, Nothing)

            ' The handler has to exist before RefreshData runs below, since the first query goes
            ' through it.
            mDB = New clsFennofenDBHandler

            'Form Caption
            Me.AccessibleDescription = LGS("fennofenExpenseTypes", "Expense Types")
            HeaderText = Me.AccessibleDescription

            ' In enquiry mode the add, delete and nominal buttons are hidden and Edit becomes
            ' View, so double-click and btnEdit_Click open the popup read-only.
            If IsEnquiry Then
                HeaderText &= " - " & LGS("litEnquiry", "Enquiry")
                btnAdd.Visible = False
                btnDelete.Visible = False
                btnEdit.Text = LGS("cmdView", "View")
                btnAddNominal.Visible = False
                btnDeleteNominal.Visible = False
            Else
                'Note: cmdEdit,cmdAdd,cmbDelete,cmdExport
                btnAdd.Text = LGS("cmdAdd", "Add")
                btnEdit.Text = LGS("cmdEdit", "Edit")
                btnDelete.Text = LGS("cmdDelete", "Delete")
                btnExport.Text = LGS("cmdExport", "Export")
                btnAdd.Text = LGS("cmdAdd", "Add")
                btnDelete.Text = LGS("cmdDelete", "Delete")
            End If
            ' Only a successful load clears the status text and reports success; otherwise control
            ' falls through to False.
            If RefreshData() Then
                RaiseEvent StatusChange("")
                Initialised = True
                Exit Function
            End If
        Catch ex As Exception
            MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise"), MessageBoxButtons.OK, MessageBoxIcon.Warning, Title, , , ex)
        End Try
        Initialised = False
    End Function
#End Region

#Region " Populate Data "
    ''' <summary>
    ''' Reloads the expense type list, sets headers, widths and banding, then picks a row. With Id
    ''' above 0, the row holding that id is selected, as after a save or delete; if no row holds it,
    ''' nothing is selected. With Id 0, the first data row is selected. On an empty result, the
    ''' selection fields are cleared and the nominal grid is reloaded instead. Returns True on
    ''' success; errors are shown with the failing step and column attached.
    ''' </summary>
    Friend Function RefreshData(Optional ByVal Id As Integer = 0) As Boolean
        ' Stage counter stored in the exception data as TJ_Step, so an error report shows how far
        ' the load got; lstrColName likewise records the column being looked up.
        Dim iStep As Integer = 0
        Dim lstrSql As String = ""
        Dim lstrColName As String = ""
        Dim TableRange As C1.Win.C1FlexGrid.CellRange = Nothing
        Dim dv As DataView
        Dim i As Integer
        Dim j As Integer
        Dim iRow As Integer
        Dim c1style As C1.Win.C1FlexGrid.CellStyle
        Try

            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            RaiseEvent StatusChange(LGS("litPleaseWait", "Please wait..."))
            iStep = 1

            ' Both joins are LEFT, so expense types without a note or a matching account still
            ' appear. SA_CODE_DESC is null when there is no code; otherwise it is the code and
            ' note joined by " - ". The primary account is shown with a dot after its first
            ' character, so "1234567" becomes "1.234567". The account name comes from the key
            ' built from company, account and "00".
            lstrSql = "SELECT ET.EXPENSE_TYPE_ID, ET.EXPENSE_TYPE_NAME, IIF(ET.SA_CODE IS NOT NULL, " &
                "CONCAT(ET.SA_CODE, ' - ', N.NOTE), NULL) AS SA_CODE_DESC, " &
                "Substring(ET.PRIMARY_ACCOUNT,1,1) + '.' + Substring(ET.PRIMARY_ACCOUNT,2,6) as PRIMARY_ACCOUNT, " &
                "E.Account_Name as PRIMARY_ACCOUNT_NAME " &
                "FROM FENNOFEN.EXPENSE_TYPES ET " &
                "LEFT JOIN FENNOFEN.NOTES N ON ET.SA_CODE = N.SHORT_CODE AND ET.COMPANY = N.COMPANY " &
                  "AND N.STATUS = ? " &
                "LEFT JOIN EUROBS.ESPG01N E on G01_DBKey = ET.COMPANY + ET.PRIMARY_ACCOUNT + '00' " &
                "WHERE ET.COMPANY = ? AND ET.STATUS = ?"

            ' The placeholders are positional, so the SetData calls must stay in the order of the
            ' question marks: note status, company, expense type status. Only active expense types
            ' are listed, which is how deleted ones drop out.
            mDB.ResetData()
            mDB.SetData("@NoteStatus", FennofenStatuses.stFENNOFENActive)
            mDB.SetData("@Company", FMACompany)
            mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)
            iStep = 2
            dv = mDB.GetView(lstrSql)

            With fgData
                iStep = 3
                ' Drawing stays off while binding and formatting. fgData_RowColChange exits while
                ' Redraw is False, so the selection changes made here do not reload nominals until
                ' drawing is back on.
                .Redraw = False
                .DataSource = dv
                Application.DoEvents()

                ' Together with AllowMerging on the two primary account columns, this lets equal
                ' header texts in the fixed row merge into one heading.
                .Rows(0).AllowMerging = True

                iStep = 4
                ' Must be set before SortData, which appends mstrSort to any user column and
                ' assigns the result to the bound view.
                If mstrSort.Length = 0 Then mstrSort = mColName_Name & " Asc"
                Call SortData()

                iStep = 5
                lstrColName = mColName_Id
                ' The id stays in the view for lookups and reselection but is hidden from the
                ' user.
                .Cols(lstrColName).Visible = False

                lstrColName = mColName_Name
                TableRange = .GetCellRange(0, .Cols(lstrColName).Index, 0, .Cols(lstrColName).Index)
                TableRange.Data = LGS("fennofenDescription", "Description")

                lstrColName = "SA_CODE_DESC"
                TableRange = .GetCellRange(0, .Cols(lstrColName).Index, 0, .Cols(lstrColName).Index)
                TableRange.Data = LGS("fennofenSpecialAuthCategoryShort", "SA Category")

                lstrColName = "PRIMARY_ACCOUNT"
                .Cols(lstrColName).AllowMerging = True

                lstrColName = "PRIMARY_ACCOUNT_NAME"
                .Cols(lstrColName).AllowMerging = True

                ' The range runs from the column before PRIMARY_ACCOUNT_NAME, which is
                ' PRIMARY_ACCOUNT given the SELECT order. Both cells get the same text, so the
                ' header merges across them.
                TableRange = .GetCellRange(0, .Cols(lstrColName).Index - 1, 0, .Cols(lstrColName).Index)
                TableRange.Data = LGS("fennofenNominalAccountPrimary", "Primary Nominal Account")

                ' Cleared so errors after this point are not tagged with a column key.
                lstrColName = ""
                iStep = 6
                ' Every second data row, starting at the second, gets the alternate back colour in
                ' its frozen columns; if no columns are frozen, the inner loop does nothing.
                c1style = .Styles.Add("altFrozen")
                c1style.BackColor = .Styles.Alternate.BackColor
                For iRow = .Rows.Fixed + 1 To .Rows.Count - 1 Step 2
                    For j = 0 To .Cols.Frozen - 1
                        .SetCellStyle(iRow, j, c1style)
                    Next
                Next

                iStep = 7
                .AutoSizeRows()
                .AutoSizeCols()
                ' Long category texts are capped at 150 pixels after auto-sizing, and the
                ' formatted account column gets a fixed 70.
                If .Cols(.Cols("SA_CODE_DESC").Index).Width > 150 Then
                    .Cols(.Cols("SA_CODE_DESC").Index).Width = 150
                End If
                .Cols("PRIMARY_ACCOUNT").Width = 70

                ' Selection is cleared while drawing is off, so later assignments to Row count as
                ' a change once Redraw is True.
                .Row = -1
                .Col = -1
                .Redraw = True

                iStep = 8
                RaiseEvent HeaderChange(Me.AccessibleDescription & " (" & dv.ToTable().Rows.Count & ")")
                Application.DoEvents()

                .Visible = True
                ' In edit mode these buttons start disabled and fgData_RowColChange enables them
                ' once a data row is selected; in enquiry mode their state is left alone.
                If Not IsEnquiry Then
                    btnEdit.Enabled = False
                    btnDelete.Enabled = False
                    btnAddNominal.Enabled = False
                    btnDeleteNominal.Enabled = False
                End If
                ' Export is possible only when at least one expense type is listed.
                btnExport.Enabled = (dv.ToTable().Rows.Count > 0)

                If Id > 0 Then
                    iStep = 9
                    For i = .Rows.Fixed To .Rows.Count - 1
                        ' The matching row is scrolled into view and selected, which fires
                        ' fgData_RowColChange and loads its nominals.
                        If Id = .Rows(i)(mColName_Id) Then
                            .ShowCell(i, .Col)
                            .Row = i
                            Exit For
                        End If
                    Next i
                Else
                    iStep = 10
                    If dv.ToTable().Rows.Count > 0 Then
                        ' Selecting the first data row fires fgData_RowColChange, which fills the
                        ' selection fields and the nominal grid.
                        .Row = .Rows.Fixed
                        .Col = 0
                    Else
                        iStep = 11
                        ' With no rows, no RowColChange follows, so the selection is cleared here
                        ' and the nominal grid is reloaded for id 0.
                        mintExpenseTypeId = 0
                        mstrPrimaryAccount = ""
                        Call RefreshData_Nominals()
                    End If
                End If
            End With

            RefreshData = True
        Catch ex As Exception
            If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
            If lstrColName.Length > 0 Then ex.Data.Add("TJ_ColKey", lstrColName)
            MsgBoxTJ(LGS("msgErrorSearching", "An error occurred whilst searching."), , , Title, , , ex)
        End Try
        ' Runs after success and failure alike, so the cursor and status text are always restored.
        Me.Cursor = Windows.Forms.Cursors.Default
        RaiseEvent StatusChange("")
    End Function
    ''' <summary>
    ''' Builds the view's sort text from the user's column and direction, followed by the base sort.
    ''' Sorting descending on PRIMARY_ACCOUNT with the default base gives "PRIMARY_ACCOUNT DESC,
    ''' EXPENSE_TYPE_NAME Asc"; with no column chosen, only the base sort is used. It relies on
    ''' bound column names equalling the view's field names.
    ''' </summary>
    Private Sub SortData()
        Dim strSort As String = ""

        If miSortColumn > -1 Then
            strSort &= fgData.Cols(miSortColumn).Name
            If miSortDirection = C1.Win.C1FlexGrid.SortFlags.Ascending Then
                strSort &= " ASC, "
            Else
                strSort &= " DESC, "
            End If
        End If
        strSort &= mstrSort
        CType(fgData.DataSource, DataView).Sort = strSort
    End Sub
    ''' <summary>
    ''' Takes over the header-click sort. The column and direction are stored, the bound DataView is
    ''' sorted instead, and Handled stops the grid sorting by itself, so the stored choice survives
    ''' reloads.
    ''' </summary>
    Private Sub fgData_BeforeSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles fgData.BeforeSort
        miSortColumn = e.Col
        miSortDirection = e.Order
        Call SortData()
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Re-runs the selection logic, so buttons, fields and nominals follow whichever row is current
    ''' after sorting.
    ''' </summary>
    Private Sub fgData_AfterSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles fgData.AfterSort
        Call fgData_RowColChange(fgData, Nothing)
    End Sub
    ''' <summary>
    ''' Keeps the selection state in step with the grid. A data row supplies the expense type id and
    ''' its primary account without the dot, so "1.234567" is stored as "1234567". In edit mode it
    ''' also enables Edit, Delete and Add nominal, while Remove stays off until a nominal row is
    ''' picked. Otherwise the fields are reset and the buttons disabled. The nominal grid is
    ''' reloaded in either case.
    ''' </summary>
    Private Sub fgData_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgData.RowColChange
        Try
            With fgData
                ' Ignores changes made while RefreshData has drawing suspended.
                If Not .Redraw Then Exit Sub
                If .Row >= .Rows.Fixed Then
                    mintExpenseTypeId = .Rows(.Row)(mColName_Id)
                    mstrPrimaryAccount = .Rows(.Row)("PRIMARY_ACCOUNT").ToString().Replace(".", "")
                    If Not IsEnquiry Then
                        btnEdit.Enabled = True
                        btnDelete.Enabled = True
                        btnAddNominal.Enabled = True
                        btnDeleteNominal.Enabled = False
                    End If
                Else
                    mintExpenseTypeId = 0
                    mstrPrimaryAccount = ""
                    If Not IsEnquiry Then
                        btnEdit.Enabled = False
                        btnDelete.Enabled = False
                        btnAddNominal.Enabled = False
                        btnDeleteNominal.Enabled = False
                    End If
                End If
                RefreshData_Nominals()
            End With
        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", , , Title, , , ex)
        End Try
    End Sub
    ''' <summary>
    ''' Double-click acts as Edit, or View in enquiry mode, only when that button is showing and
    ''' enabled, which needs a selected row.
    ''' </summary>
    Private Sub fgData_DoubleClick(sender As Object, e As EventArgs) Handles fgData.DoubleClick
        If btnEdit.Visible AndAlso btnEdit.Enabled Then
            btnEdit_Click(Me, Nothing)
        End If
    End Sub
    Private Sub fgData_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fgData.KeyDown
        ' The Delete key follows the same visible-and-enabled rule as the Delete button.
        If e.KeyCode = System.Windows.Forms.Keys.Delete Then
            If btnDelete.Visible AndAlso btnDelete.Enabled Then btnDelete_Click(Me, Nothing)
        ElseIf e.KeyCode = Keys.F5 Then
            ' F5 drops the user's sort column and base sort; RefreshData then restores the name
            ' sort, so the list returns to its default order.
            miSortDirection = C1.Win.C1FlexGrid.SortFlags.Descending
            miSortColumn = -1
            mstrSort = ""
            Call RefreshData()
        End If
    End Sub
#End Region

#Region " Export Data "
    ''' <summary>
    ''' Keeps the grid's left offset as an equal right margin and ends the grid above the button
    ''' panel with a gap equal to its top offset. A panel 800 wide gives a grid 780 wide, and a
    ''' button panel at 550 gives a height of 530.
    ''' </summary>
    Private Sub pnlData_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlData.Resize
        On Error Resume Next
        With pnlData
            fgData.Width = .Width - (fgData.Left * 2)
            fgData.Height = pnlButtons.Top - (fgData.Top * 2)
        End With
    End Sub
    ''' <summary>
    ''' Right-aligns the buttons with 10-pixel gaps; at a panel width of 800 with buttons 90 wide,
    ''' Delete sits at 700, Edit at 600 and Add at 500.
    ''' </summary>
    Private Sub pnlButtons_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlButtons.Resize
        On Error Resume Next
        With pnlButtons
            btnDelete.Left = .Width - (btnDelete.Width) - 10
            btnEdit.Left = btnDelete.Left - (btnEdit.Width) - 10
            btnAdd.Left = btnEdit.Left - btnAdd.Width - 10

            'NB If only in enquiry mode then don't show edit button
            If IsEnquiry Then btnEdit.Left = btnDelete.Left
        End With
    End Sub
    ''' <summary>
    ''' Exports the expense type grid to Excel under a three-row heading block. Row 0 holds the
    ''' caption, row 1 is left empty, and row 2 holds the creation date and time from the server
    ''' clock. The button panel is disabled while the export runs.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Dim ExportInfo(,) As String
        Dim DateNow As Date

        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            pnlButtons.Enabled = False
            ReDim ExportInfo(2, 0)
            ExportInfo(0, 0) = Me.AccessibleDescription

            DateNow = ServerDateTime
            ExportInfo(2, 0) = LGS("litCreatedOnAt", "Created on %1 at %2", , FormatDateTime(DateNow, DateFormat.ShortDate), FormatDateTime(DateNow, DateFormat.ShortTime))

            With fgData
                .Focus()
                .Redraw = False

                ' The alternate row style is cleared for the export and then set to a fixed
                ' colour, not to the one it had before; drawing is off meanwhile.
                .Styles.Alternate.Clear()
                Call SendFlexGridToExcel({fgData}, ExportInfo, True)

                .Styles.Alternate.BackColor = Color.FromArgb(255, 255, 220)
                .Redraw = True
                Application.DoEvents()

                pnlButtons.Enabled = True
            End With

            Me.Cursor = Windows.Forms.Cursors.Default
        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", , , Title, , , ex)
        Finally
            fgData.Styles.Alternate.BackColor = Color.FromArgb(255, 255, 220)
            fgData.Redraw = True
            pnlButtons.Enabled = True
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try
    End Sub
#End Region

#Region " Maintain Records "
    ''' <summary>
    ''' Declared WithEvents, so each new instance assigned to it is wired to
    ''' mfAddEditPopup_SaveSuccessful automatically.
    ''' </summary>
    Private WithEvents mfAddEditPopup As New frmFennofenExpenseType
    ''' <summary>
    ''' After a save, the list is reloaded and the saved expense type is selected by its id.
    ''' </summary>
    Private Sub mfAddEditPopup_SaveSuccessful(ByVal Id As Integer) Handles mfAddEditPopup.SaveSuccessful
        Call RefreshData(Id)
    End Sub
    ''' <summary>
    ''' Opens the popup in add mode with id 0; the control must sit on a frmFMAFennofen for the cast
    ''' that reaches ShowPopup.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            mfAddEditPopup = New frmFennofenExpenseType
            mfAddEditPopup.Updated(ContactFormOpenMode.cfomAdd, 0)
            CType(Me.ParentForm, frmFMAFennofen).ShowPopup(mfAddEditPopup)
        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", , , Title, , , ex)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the popup for the selected expense type in edit mode, or in enquiry mode for read-only
    ''' users. The grid and button are disabled while it opens. Finally restores the button's
    ''' earlier state, and also runs on the early exit when no data row is selected.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim bTmpEnabled As Boolean = btnEdit.Enabled
        Try
            With fgData
                If .Row < .Rows.Fixed Then Exit Sub
                .Enabled = False
                btnEdit.Enabled = False
                Dim Mode As ContactFormOpenMode
                Mode = ContactFormOpenMode.cfomEdit
                If IsEnquiry Then Mode = ContactFormOpenMode.cfomEnquiry

                mfAddEditPopup = New frmFennofenExpenseType
                mfAddEditPopup.Updated(Mode, .Rows(.Row)(mColName_Id))
                CType(Me.ParentForm, frmFMAFennofen).ShowPopup(mfAddEditPopup)
            End With
        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", , , Title, , , ex)
        Finally
            fgData.Enabled = True
            btnEdit.Enabled = bTmpEnabled
        End Try
    End Sub
    ''' <summary>
    ''' Runs the usage checks, asks for confirmation with the count of items using the type, and
    ''' after a successful delete reloads with a neighbouring row selected.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim lintId As Integer = 0
        Dim lintItems As Integer = 0
        Dim lstrMsg As String = ""
        Try
            With fgData
                If .Row < .Rows.Fixed Then Exit Sub

                lintId = .Rows(.Row)(mColName_Id)
                ' ValidDelete shows its own message when it refuses, and fills lintItems with the
                ' item count when it allows the delete.
                If Not ValidDelete(lintId, lintItems) Then Exit Sub

                If lintItems > 0 Then lstrMsg = LGS("MsgRemoveExpenseFromItems", "Expense type is associated with %1 Item(s).", , lintItems) & vbNewLine & vbNewLine
                lstrMsg &= LGS("MsgRemoveConfirm", "Are you sure you want to remove this item?")
                If MsgBoxTJ(lstrMsg, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Title) = MsgBoxResult.No Then Exit Sub

                If DeleteData(lintId) Then
                    ' Picks the row to select after the reload: the next row if there is one, else
                    ' the previous, else none. With data rows 1 to 5, deleting row 3 reselects row
                    ' 4's id and deleting row 5 also reselects row 4; deleting the only row passes
                    ' 0.
                    If .Row < .Rows.Count - 1 Then
                        lintId = .Rows(.Row + 1)(mColName_Id)
                    ElseIf .Row > .Rows.Fixed Then
                        lintId = .Rows(.Row - 1)(mColName_Id)
                    Else
                        lintId = 0
                    End If
                    Call RefreshData(lintId)
                End If
            End With
        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", , , Title, , , ex)
        End Try
    End Sub
    ''' <summary>
    ''' Refuses deletion when the expense type appears on lines of draft purchase orders, or when a
    ''' supplier of the current company uses it, and shows a message for each case. When neither
    ''' holds, Items receives the count of the company's items using the type and the function
    ''' returns True. Items is set only on that path.
    ''' </summary>
    Private Function ValidDelete(ByVal Id As Integer, ByRef Items As Integer) As Boolean
        Dim SQL As String

        SQL = "Select Count(POL.Expense_Type_Id) From FENNOFEN.Purch_Order_Lines POL Join FENNOFEN.Purch_Orders PO On PO.Purch_Order_Id = POL.Purch_Order_Id " & _
          "Where POL.Expense_Type_Id = ? And PO.PO_Status = ?"
        mDB.ResetData()
        mDB.SetData("@Expense_Type_Id", Id)
        mDB.SetData("@PO_Status", PurchaseOrderStatuses.posDraft)
        If mDB.GetField(SQL) > 0 Then
            MsgBoxTJ(LGS("MsgExpenseTypeInUse", "Expense type is in use on draft orders and cannot be removed."), , , Title)
            ValidDelete = False
        Else
            SQL = "Select Count(Expense_Type_Id) From FENNOFEN.Suppliers Where Expense_Type_Id = ? And Company = ?"
            mDB.ResetData()
            mDB.SetData("@Expense_Type_Id", Id)
            mDB.SetData("@Company", FMACompany)
            If mDB.GetField(SQL) > 0 Then
                MsgBoxTJ(LGS("MsgExpenseTypeAssignedtoSupplier", "This Expense Type has been assigned to one or more Suppliers so cannot be removed."), , , Title)
                ValidDelete = False
            Else
                SQL = "Select Count(Expense_Type_Id) From FENNOFEN.Items Where Expense_Type_Id = ? And Company = ?"
                mDB.ResetData()
                mDB.SetData("@Expense_Type_Id", Id)
                mDB.SetData("@Company", FMACompany)
                Items = CNullInt(mDB.GetField(SQL))
                ValidDelete = True
            End If
        End If
    End Function
    ''' <summary>
    ''' Deletes an expense type in one transaction on a fresh handler. It records a deletion update
    ''' id, removes the type's nominal links, clears it from the company's items and marks it
    ''' inactive with that update id, so RefreshData no longer lists it. Any failure rolls back
    ''' every step, shows the error with id, step and handler details, and leaves the result False.
    ''' </summary>
    Private Function DeleteData(ByVal Id As Integer) As Boolean
        Dim iStep As Integer = 0
        Dim iUpdateId As Integer = 0
        Dim SQL As String

        mDB = New clsFennofenDBHandler

        Try
            iStep = 1
            mDB.Begin()

            iStep = 2
            iUpdateId = mDB.GetUpdateId("EXPENSE_TYPES", UpdateLogTypes.ultDeleted, Id)

            iStep = 3
            SQL = "Delete From FENNOFEN.EXPENSE_TYPE_NOMINALS Where Expense_Type_Id = ?"
            mDB.ResetData()
            mDB.SetData("@Expense_Type_ID", Id)
            mDB.UpdateSQL(SQL)

            iStep = 4
            SQL = "Update FENNOFEN.Items Set Expense_Type_Id = Null Where Expense_Type_Id = ? And Company = ?"
            mDB.ResetData()
            mDB.SetData("@Expense_Type_ID", Id)
            mDB.SetData("@Company", FMACompany)
            mDB.UpdateSQL(SQL)
            mDB.UpdateSQL(SQL)

            iStep = 5
            SQL = "Update FENNOFEN.EXPENSE_TYPES Set Status=?, Update_Id=? Where Expense_Type_Id=?"
            mDB.ResetData()
            mDB.SetData("@Status", FennofenStatuses.stFENNOFENInactive)
            mDB.SetData("@Update_Id", iUpdateId)
            mDB.SetData("@Expense_Type_ID", Id)
            mDB.UpdateSQL(SQL)

            iStep = 6
            mDB.Commit()
            DeleteData = True
        Catch ex As Exception
            ' Rollback undoes the earlier steps, so links and item references are not left partly
            ' changed.
            mDB.Rollback()
            If Id > 0 Then ex.Data.Add("TJ_Id", Id)
            If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
            If mDB IsNot Nothing Then mDB.SetExData(ex)
            MsgBoxTJ(LGS("msgFailSave", "Unable to save data"), , , Title, , , ex)
        End Try
        Application.DoEvents()
    End Function
#End Region

#Region " Nominals "
    ''' <summary>
    ''' Loads the nominal accounts linked to mintExpenseTypeId into the right grid, sorted by
    ''' account, with one shared header over both columns. It is called whenever the left selection
    ''' changes and after each link is added or removed.
    ''' </summary>
    Private Sub RefreshData_Nominals()
        Dim iStep As Integer = 0
        Dim lstrSql As String = ""
        Dim lstrColName As String = ""
        Dim TableRange As C1.Win.C1FlexGrid.CellRange = Nothing
        Dim dv As DataView
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            iStep = 1

            ' Accounts are shown as the first character, a dot and the next six, as in
            ' RefreshData. Each link joins the account table on characters 4 to 10 of its key, and
            ' the join to the parameter table narrows the rows further.
            lstrSql = "SELECT Substring(EN.Account,1,1) + '.' + Substring(EN.Account,2,6) As Account, " &
                "N.Account_Name As Account_Name " &
                "FROM FENNOFEN.EXPENSE_TYPE_NOMINALS EN " &
                "JOIN EUROBS.ESPG01N N On EN.Account = Substring(N.G01_DBKey, 4, 7) " &
                "JOIN EUROBS.ESPPAR A On Substring(a.PAR_DBKEY, 2, 3) = Substring(N.G01_DBKey, 1, 3) " &
                "AND G01_DBKey Like ? And Substring(a.par_dbkey,5,2) = '94' " &
                "AND EN.Expense_Type_ID = ?"

            mDB.ResetData()
            ' LIKE treats each underscore as a single wildcard character, so this matches keys
            ' made of the company number, any seven characters and "00". Parameters are
            ' positional: the pattern first, then the expense type id.
            mDB.SetData("@Company", FMACompany & "_______00")
            mDB.SetData("@Expense_Type_ID", mintExpenseTypeId)
            iStep = 2
            dv = mDB.GetView(lstrSql)

            With fgData2
                iStep = 3
                ' Drawing is off, so fgData2_RowColChange ignores the rebinding and the cleared
                ' selection.
                .Redraw = False
                .DataSource = dv
                Application.DoEvents()

                .Rows(0).AllowMerging = True

                iStep = 4
                mstrSort2 = "Account Asc"
                CType(fgData2.DataSource, DataView).Sort = mstrSort2

                iStep = 5
                lstrColName = "Account"
                ' Both columns get the same header text, so the fixed row can merge them into one
                ' heading.
                TableRange = .GetCellRange(0, .Cols(lstrColName).Index, 0, .Cols(lstrColName).Index)
                TableRange.Data = LGS("fennofenNominalAccounts", "Nominal Accounts")

                lstrColName = "Account_Name"
                TableRange = .GetCellRange(0, .Cols(lstrColName).Index, 0, .Cols(lstrColName).Index)
                TableRange.Data = LGS("fennofenNominalAccounts", "Nominal Accounts")

                lstrColName = ""
                iStep = 6

                iStep = 7
                .AutoSizeRows()
                .AutoSizeCols()
                .Cols("Account").Width = 70

                .Row = -1
                .Col = -1
                .Redraw = True

                iStep = 8
                ' Scrolls to the first nominal when there is one; ShowCell only scrolls and
                ' selects no row.
                If dv.ToTable().Rows.Count > 0 Then
                    .ShowCell(.Rows.Fixed, .Col)
                Else
                    .ShowCell(.Row, .Col)
                End If
                Application.DoEvents()

                .Visible = True
            End With
        Catch ex As Exception
            If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
            If lstrColName.Length > 0 Then ex.Data.Add("TJ_ColKey", lstrColName)
            MsgBoxTJ(LGS("msgErrorSearching", "An error occurred whilst searching."), , , Title, , , ex)
        End Try
        Me.Cursor = Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Enables Remove only while a nominal row is selected and the user may edit.
    ''' </summary>
    Private Sub fgData2_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgData2.RowColChange
        Try
            With fgData2
                If Not .Redraw Then Exit Sub
                If .Row >= .Rows.Fixed Then
                    If Not IsEnquiry Then
                        btnDeleteNominal.Enabled = True
                    End If
                Else
                    If Not IsEnquiry Then
                        btnDeleteNominal.Enabled = False
                    End If
                End If
            End With
        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", , , Title, , , ex)
        End Try
    End Sub
    ''' <summary>
    ''' The Delete key unlinks the selected nominal under the same visible-and-enabled rule as the
    ''' Remove button.
    ''' </summary>
    Private Sub fgData2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fgData2.KeyDown
        If Not e.KeyCode = System.Windows.Forms.Keys.Delete Then Exit Sub
        If btnDeleteNominal.Visible AndAlso btnDeleteNominal.Enabled Then btnDeleteNominal_Click(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Keeps the nominal grid's left offset as an equal right margin.
    ''' </summary>
    Private Sub pnlData2_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlData2.Resize
        On Error Resume Next
        With pnlData2
            fgData2.Width = .Width - (fgData2.Left * 2)
            fgData2.Height = pnlButtons.Top - (fgData2.Top * 2)
        End With
    End Sub

    ''' <summary>
    ''' Remove sits 10 pixels from the right edge and Add 5 pixels to its left; at a width of 246
    ''' with 80-pixel buttons, Remove is at 156 and Add at 71.
    ''' </summary>
    Private Sub pnlButtons2_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlButtons2.Resize
        On Error Resume Next
        With pnlButtons2
            btnDeleteNominal.Left = .Width - btnDeleteNominal.Width - 10
            btnAddNominal.Left = btnDeleteNominal.Left - (btnAddNominal.Width) - 5
        End With
    End Sub

    ''' <summary>
    ''' Opens the account picker for the selected expense type; the chosen accounts are saved only
    ''' when the picker raises SaveSuccessful. The button's earlier enabled state is restored
    ''' afterwards.
    ''' </summary>
    Private Sub btnAddNominal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNominal.Click
        Dim bTmpEnabled As Boolean = btnAddNominal.Enabled
        Try
            btnAddNominal.Enabled = False
            mfAddNominalPopup = New frmFennofenPopupLists
            mfAddNominalPopup.Initialised(frmFennofenPopupLists.ListTypes.ltExpType, False, mintExpenseTypeId)
            CType(Me.ParentForm, frmFMAFennofen).ShowPopup(mfAddNominalPopup)
        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", , , Title, , , ex)
        Finally
            btnAddNominal.Enabled = bTmpEnabled
        End Try
    End Sub
    ''' <summary>
    ''' Links every selected account in the picker's grid to the current expense type in one
    ''' transaction. Each selected row's ReturnKey is logged with a new update id and inserted only
    ''' when that pair is not already linked, so picking a linked account adds nothing. Returns True
    ''' only when a positive update id was obtained and the commit ran. Errors roll back and report
    ''' the id, row and step.
    ''' </summary>
    Private Function AddData2(ByVal fgListBox As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
        Dim Row As Integer = 0
        Dim iStep As Integer = 0
        Dim SQL As String
        Dim UpdateId As Integer = 0

        mDB = New clsFennofenDBHandler

        Try
            iStep = 1
            mDB.Begin()

            iStep = 2
            With fgListBox
                For Row = .Rows.Fixed To .Rows.Count - 1
                    If .Rows(Row).Selected Then
                        iStep = 3
                        UpdateId = mDB.GetUpdateId("EXPENSE_TYPE_NOMINALS", UpdateLogTypes.ultNew, mintExpenseTypeId, .Rows(Row)("ReturnKey").ToString())

                        iStep = 4
                        ' The conditional insert needs the id and account twice, once as values
                        ' and once for the existence check, so five positional values are set in
                        ' question-mark order.
                        SQL = "Insert Into FENNOFEN.EXPENSE_TYPE_NOMINALS (Expense_Type_Id, Account, Update_ID) " &
                            "Select ?,?,? Where (Select COUNT(*) From FENNOFEN.EXPENSE_TYPE_NOMINALS Where Expense_Type_Id=? And Account=?)=0"
                        mDB.ResetData()
                        mDB.SetData("@Expense_Type_ID", mintExpenseTypeId)
                        mDB.SetData("@Account", .Rows(Row)("ReturnKey").ToString)
                        mDB.SetData("@Update_Id", UpdateId)
                        mDB.SetData("@Expense_Type_ID2", mintExpenseTypeId)
                        mDB.SetData("@Account2", .Rows(Row)("ReturnKey").ToString)
                        mDB.UpdateSQL(SQL)

                    End If
                Next
            End With

            If UpdateId > 0 Then
                iStep = 5
                mDB.Commit()
                AddData2 = True
            Else
                mDB.Rollback()
            End If
        Catch ex As Exception
            mDB.Rollback()
            If mintExpenseTypeId > 0 Then ex.Data.Add("TJ_Id", mintExpenseTypeId)
            If Row > 0 Then ex.Data.Add("TJ_Row", Row)
            If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
            If mDB IsNot Nothing Then mDB.SetExData(ex)
            MsgBoxTJ(LGS("msgFailSave", "Unable to save data"), , , Title, , , ex)
        End Try
        Application.DoEvents()
    End Function
    ''' <summary>
    ''' Declared WithEvents, so the instance created in btnAddNominal_Click is the one whose
    ''' SaveSuccessful reaches the handler below.
    ''' </summary>
    Private WithEvents mfAddNominalPopup As New frmFennofenPopupLists
    ''' <summary>
    ''' Id arrives as an Object and is read as a flag: only a true value saves the picked accounts,
    ''' and the grid reloads only after AddData2 succeeds.
    ''' </summary>
    Private Sub mfAddNominalPopup_SaveSuccessful(ByVal Id As Object, ByVal List As frmFennofenPopupLists.ListTypes) Handles mfAddNominalPopup.SaveSuccessful
        If CBool(Id) Then
            If AddData2(mfAddNominalPopup.ListBox) Then
                Call RefreshData_Nominals()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Unlinks the selected nominal after confirmation. The shown account loses its dot before the
    ''' comparison, so "1.234567" matches a primary of "1234567" and is refused. The undotted form
    ''' is also what DeleteData2 deletes.
    ''' </summary>
    Private Sub btnDeleteNominal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteNominal.Click
        Dim strAccount As String = ""

        Try
            With fgData2
                If .Row < .Rows.Fixed Then Exit Sub
                strAccount = .Rows(.Row)("ACCOUNT").ToString.Replace(".", "")
                If StrComp(strAccount, mstrPrimaryAccount) = 0 Then
                    MsgBoxTJ(LGS("MsgCannotRemoveExpenseTypePrimaryAccount", "The Primary Account for this Expense Type cannot be removed"), , , "")
                    Exit Sub
                End If

                If MsgBoxTJ(LGS("MsgRemoveConfirm", "Are you sure you want to remove this item?"),
                  MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Title) = MsgBoxResult.No Then Exit Sub

                If DeleteData2(strAccount) Then
                    Call RefreshData_Nominals()
                End If
            End With
        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", , , Title, , , ex)
        End Try
    End Sub
    ''' <summary>
    ''' Removes one link between mintExpenseTypeId and Account in a transaction on a fresh handler,
    ''' logging a deletion update id first. Failures roll back, report the account and step, and
    ''' leave the result False.
    ''' </summary>
    Private Function DeleteData2(ByVal Account As String) As Boolean
        Dim iStep As Integer = 0
        Dim SQL As String

        mDB = New clsFennofenDBHandler

        Try
            iStep = 1
            mDB.Begin()

            iStep = 2
            Dim UpdateId As Integer = mDB.GetUpdateId("EXPENSE_TYPE_NOMINALS", UpdateLogTypes.ultDeleted,
              mintExpenseTypeId, Account)

            iStep = 3
            SQL = "Delete From FENNOFEN.EXPENSE_TYPE_NOMINALS Where EXPENSE_TYPE_ID = ? And ACCOUNT = ?"
            mDB.ResetData()
            mDB.SetData("@Expense_Type_ID", mintExpenseTypeId)
            mDB.SetData("@Account", Account)
            mDB.UpdateSQL(SQL)

            iStep = 4
            mDB.Commit()

            DeleteData2 = True
        Catch ex As Exception
            mDB.Rollback()
            If Account.Length > 0 Then ex.Data.Add("TJ_Account", Account)
            If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
            If mDB IsNot Nothing Then mDB.SetExData(ex)
            MsgBoxTJ(LGS("msgFailSave", "Unable to save data"), , , Title, , , ex)
        End Try
        Application.DoEvents()
    End Function
#End Region
End Class
