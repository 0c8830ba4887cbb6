Imports C1.C1Excel
Imports C1.Win.C1FlexGrid

Public Class ucFennofenLocations

#Region "Events"

    Public Event AcceptButton(btn As Button)
    Public Event CancelButton(btn As Button)
    Public Event HeaderChange(Text As String)
    Public Event StatusChange(Text As String)

#End Region

#Region "Properties"

    ''' <summary>
    ''' Each Add or Edit assigns a new form here, and because the field is WithEvents its
    ''' SaveSuccessful handler follows the newest popup and refreshes the grid onto the saved row.
    ''' </summary>
    Private WithEvents mfAddEditPopup As New frmFennofenLocations

#Region "Language"

    ''' <summary>
    ''' With CaptionRight the company number and name are joined by a space; otherwise only the
    ''' number is returned, which is the form RefreshData uses both as the company filter and inside
    ''' the country key pattern.
    ''' </summary>
    Friend ReadOnly Property ZENVIVIACompany(Optional CaptionRight As Boolean = False) As String
        Get
            If CaptionRight Then
                ZENVIVIACompany = gApp.CurrentFMAUser.Company.Number & " " & gApp.CurrentFMAUser.Company.Name
            Else
                ZENVIVIACompany = gApp.CurrentFMAUser.Company.Number
            End If
        End Get
    End Property

    Friend ReadOnly Property Title As String
        Get
            Return "ZENVIVIA-Fennofen [" & Me.AccessibleDescription & "]"
        End Get
    End Property

#End Region

    ''' <summary>
    ''' The user is treated as read-only if their type is enquiry or, failing that, if they lack the
    ''' locations-edit maintenance right; the value is recalculated on every read.
    ''' </summary>
    Friend ReadOnly Property IsEnquiry As Boolean
        Get
            Dim _IsEnquiry As Boolean = (FennofenUser.UserType = clsFennofenUser.FENNOFENUserType.utEnquiry)
            If Not _IsEnquiry Then _IsEnquiry = Not (FennofenUser.UserCanMaintain(clsFennofenUser.UserMaintenance.umLocations_Edit))
            IsEnquiry = _IsEnquiry
        End Get
    End Property

#End Region

#Region "Constants"

    ''' <summary>
    ''' Grid column keys for the hidden row identifier and the location name; RefreshData, the
    ''' button handlers and the reselection loop all read the identifier column through mColName_Id,
    ''' so it must match the column name the query returns.
    ''' </summary>
    Const mColName_Id As String = "ADDRESS_ID"
    Const mColName_Name As String = "ADDRESS_NAME"
    Const mColName_Full As String = "ADDRESS_STRING"

#End Region

#Region "Variables"

    ''' <summary>
    ''' -1 means no column header has been clicked, so SortData uses only mstrSort; the direction is
    ''' read only once a column is set.
    ''' </summary>
    Private miSortColumn As Integer = -1
    Private miSortDirection As C1.Win.C1FlexGrid.SortFlags = C1.Win.C1FlexGrid.SortFlags.Descending
    ''' <summary>
    ''' Base sort order appended after any clicked column so it acts as a tie-breaker; RefreshData
    ''' fills it with the name order when it is empty.
    ''' </summary>
    Private mstrSort As String = ""

#End Region

#Region "Drilldown Objects"

    ''' <summary>
    ''' Shared database handler: Initialised creates it and RefreshData uses it, but DeleteData
    ''' replaces it with a fresh instance, so later refreshes run on that one.
    ''' </summary>
    Private mDB As clsFennofenDBHandler

#End Region

#Region "Form Methods"

    Public Sub New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Lays out the grid and right-aligns the buttons; it is also called directly from Initialised
    ''' after button visibility is decided, so the enquiry layout is applied on first show.
    ''' </summary>
    Private Sub Me_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        On Error Resume Next
        Dim WhiteSpace As Integer = 10

        With pnlData
            ' The grid keeps its left offset as an equal margin on both sides, e.g. a 1052-wide
            ' panel with the grid at 10 gives a width of 1032.
            fgData.Width = .Width - fgData.Left * 2
            fgData.Height = pnlButtons.Top - fgData.Top * 2
        End With

        With pnlButtons
            ' Buttons are packed right to left with a 10-pixel gap: for a 1052 panel and 90-wide
            ' buttons, Delete sits at 952, Edit at 852 and Add at 752.
            btnDelete.Left = .Width - btnDelete.Width - WhiteSpace
            btnEdit.Left = btnDelete.Left - btnEdit.Width - WhiteSpace
            btnAdd.Left = btnEdit.Left - btnAdd.Width - WhiteSpace
            ' Delete is hidden for enquiry users, so the View button takes its rightmost slot.
            If IsEnquiry Then btnEdit.Left = btnDelete.Left
        End With
    End Sub

#End Region

#Region "Form Methods"

    ''' <summary>
    ''' HeaderText is passed back to the caller with the localised title, plus an enquiry suffix for
    ''' read-only users; the function returns True only when the first data load succeeds.
    ''' </summary>
    Friend Function Initialised(Optional ByRef HeaderText As String = "", Optional ByVal AccountType As String = "", Optional ByVal MenuNo As String = "000", Optional ByVal Switch As String = "") As Boolean
        Try

            SetBackColour(Me)

            mDB = New clsFennofenDBHandler


            Me.AccessibleDescription = LGS("fennofenLocations", "Locations")
            HeaderText = Me.AccessibleDescription

            ' Read-only users keep only the Edit button, relabelled View, which opens the popup in
            ' enquiry mode.
            If IsEnquiry Then
                HeaderText &= " - " & LGS("litEnquiry", "Enquiry")
                btnAdd.Visible = False
                btnDelete.Visible = False
                btnEdit.Text = LGS("cmdView", "View")
            Else
                btnAdd.Text = LGS("cmdAdd", "Add")
                btnEdit.Text = LGS("cmdEdit", "Edit")
                btnDelete.Text = LGS("cmdDelete", "Delete")
                btnExport.Text = LGS("cmdExport", "Export")
            End If

            Me_Resize(Me, Nothing)

            ' If RefreshData fails it has already shown its own message, so the function falls
            ' through to return False without a second one.
            If RefreshData() Then
                RaiseEvent StatusChange("")
                Initialised = True
                Exit Function
            End If

        Catch ex As System.Exception
            MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex)
        End Try
        Initialised = False
    End Function

    ''' <summary>
    ''' Loads active company-type locations into the grid, labels and sizes the columns, then
    ''' selects either the row whose identifier equals Id or the first row; returns True only if
    ''' every step completes.
    ''' </summary>
    Friend Function RefreshData(Optional Id As Integer = 0) As Boolean

        ' iStep records how far the load got, and ColName the column being formatted; both
        ' are attached to the exception data for the error report.
        Dim iStep As Integer = 0
        Dim Sql As String = ""
        Dim ColName As String = ""
        Dim Range1 As CellRange
        Dim dsource As DataView

        Try

            Me.Cursor = Cursors.WaitCursor
            RaiseEvent StatusChange(LGS("litPleaseWait", "Please wait..."))

            ' load dataview from database
            iStep = 1
            ' The parameters are positional question marks, so the SetData calls below must stay
            ' in this order: country key, company, status, type. The inner subquery keeps only the
            ' highest Version of each address's details, and because the Where clause tests
            ' AD.Version, addresses without a details row do not appear.
            Sql = "Select A.Address_ID, A.Address_Name, AD.Address_1, AD.Town, AD.Postcode, C.Country, A.Notes " & _
                  "From FENNOFEN.ADDRESSES A " & _
                  "Left Join FENNOFEN.Address_Details AD ON A.Address_ID = AD.Address_ID " & _
                  "Left Join (SELECT substring(PAR_DBKEY, 9, 2) CODE, rtrim(substring(PAR_DATA, 1, 32)) Country FROM EUROBS.ESPPAR WHERE PAR_DBKEY LIKE ?) C ON C.CODE=AD.Country_Code " & _
                  "Where A.Company = ? And A.Status = ? And A.Type = ? And AD.Version = (Select Max(ADS.Version) From FENNOFEN.Address_Details ADS Where ADS.Address_Id = A.Address_Id)"
            mDB.ResetData()
            ' The key pattern is "0", the company number, then "TA%"; for company 12 this gives
            ' 012TA%.
            mDB.SetData("@Country_Key", "0" & ZENVIVIACompany & "TA%")
            mDB.SetData("@Company", ZENVIVIACompany)
            mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)
            mDB.SetData("@Type", FennofenAddressTypes.atCompany)

            iStep = 2
            dsource = mDB.GetView(Sql)

            Dim fgReference As C1.Win.C1FlexGrid.C1FlexGrid = fgData
            iStep = 3
            ' Redraw stays off until formatting is done; fgData_RowColChange ignores changes while
            ' it is off, so binding and clearing the selection do not toggle the buttons.
            fgReference.Redraw = False
            fgReference.DataSource = dsource
            Application.DoEvents()

            'set field display sorts
            iStep = 4
            ' Applying the sort after binding keeps any column the user clicked before a refresh,
            ' since SortData reads the remembered column and direction.
            If mstrSort.Length = 0 Then mstrSort = "Address_Name Asc"
            SortData()

            'set field format
            iStep = 5
            ColName = mColName_Id
            ' The identifier stays in the bound data for lookups but is hidden from the user.
            fgReference.Cols(ColName).Visible = False

            ColName = mColName_Name
            Range1 = fgReference.GetCellRange(0, fgReference.Cols(ColName).Index, 0, fgReference.Cols(ColName).Index)
            Range1.Data = LGS("fennofenLocation", "Location")

            ColName = "ADDRESS_1"
            Range1 = fgReference.GetCellRange(0, fgReference.Cols(ColName).Index, 0, fgReference.Cols(ColName).Index)
            Range1.Data = LGS("fennofenNameAddress", "Name && Address")

            ColName = "TOWN"
            Range1 = fgReference.GetCellRange(0, fgReference.Cols(ColName).Index, 0, fgReference.Cols(ColName).Index)
            Range1.Data = LGS("fennofenTown", "Town")

            ColName = "POSTCODE"
            Range1 = fgReference.GetCellRange(0, fgReference.Cols(ColName).Index, 0, fgReference.Cols(ColName).Index)
            Range1.Data = LGS("fennofenPostcode", "Postcode")

            ColName = "COUNTRY"
            Range1 = fgReference.GetCellRange(0, fgReference.Cols(ColName).Index, 0, fgReference.Cols(ColName).Index)
            Range1.Data = LGS("fennofenCountry", "Country")

            ColName = "NOTES"
            Range1 = fgReference.GetCellRange(0, fgReference.Cols(ColName).Index, 0, fgReference.Cols(ColName).Index)
            Range1.Data = LGS("fennofenNotes", "Notes")

            ColName = ""

            iStep = 6

            'colour alternate rows
            Dim altColours As CellStyle = fgReference.Styles.Add("altFrozen")
            altColours.BackColor = fgReference.Styles.Alternate.BackColor
            ' Every second data row, starting at the second non-fixed row, gets the alternate
            ' background in its frozen columns; if no columns are frozen the inner loop does
            ' nothing.
            For i As Integer = fgReference.Rows.Fixed + 1 To fgReference.Rows.Count - 1 Step 2
                For j As Integer = 0 To fgReference.Cols.Frozen - 1
                    fgReference.SetCellStyle(i, j, altColours)
                Next
            Next

            iStep = 7
            fgReference.AutoSizeRows()
            fgReference.AutoSizeCols()

            ' Clearing the selection while Redraw is off stops RowColChange from acting; once
            ' drawing resumes, the row set below enables Edit and Delete through that handler.
            fgReference.Row = -1
            fgReference.Col = -1
            fgReference.Redraw = True

            iStep = 8
            RaiseEvent HeaderChange(Me.AccessibleDescription & " (" & dsource.ToTable.Rows.Count & ")")
            Application.DoEvents()
            fgReference.Visible = True

            ' Edit and Delete start disabled until a row is selected; for enquiry users they are
            ' left alone, so View keeps its current state.
            If Not IsEnquiry Then
                btnEdit.Enabled = False
                btnDelete.Enabled = False
            End If
            btnExport.Enabled = (dsource.ToTable.Rows.Count > 0)

            ' if specific id, show and select

            If Id > 0 Then

                iStep = 9
                ' Looks for the identifier among the data rows and scrolls it into view; if no row
                ' matches, nothing is selected and Edit and Delete stay disabled.
                For RowId As Integer = fgReference.Rows.Fixed To fgReference.Rows.Count - 1
                    If Id = fgReference.Rows(RowId)(mColName_Id) Then
                        fgReference.ShowCell(RowId, fgReference.Col)
                        fgReference.Row = RowId
                        Exit For
                    End If
                Next

            Else

                iStep = 10
                If dsource.ToTable.Rows.Count > 0 Then
                    fgReference.Row = fgReference.Rows.Fixed
                    fgReference.Col = 0
                End If

            End If

            RefreshData = True

        Catch ex As System.Exception
            If iStep > 0 Then
                ex.Data.Add("TJ_Step", iStep)
            End If
            If ColName.Length > 0 Then
                ex.Data.Add("TJ_ColKey", ColName)
            End If
            MsgBoxTJ(LGS("msgErrorSearching", "An error occurred whilst searching."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex)
        End Try

        Me.Cursor = Cursors.Default
        RaiseEvent StatusChange("")

    End Function

#Region "Form Grid Methods"

    ''' <summary>
    ''' Builds the DataView sort text from the clicked column and the base order, e.g. an ascending
    ''' click on TOWN gives "TOWN ASC, Address_Name Asc"; it requires the grid to be bound to a
    ''' DataView.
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
    ''' The sort is done on the DataView instead of by the grid itself, and e.Handled stops the grid
    ''' applying its own sort as well.
    ''' </summary>
    Private Sub fgData_BeforeSort(sender As Object, e As C1.Win.C1FlexGrid.SortColEventArgs) Handles fgData.BeforeSort
        miSortColumn = e.Col
        miSortDirection = e.Order
        SortData()
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Re-checks the button state after a sort, since the selected row may have moved.
    ''' </summary>
    Private Sub fgData_AfterSort(sender As Object, e As C1.Win.C1FlexGrid.SortColEventArgs) Handles fgData.AfterSort
        fgData_RowColChange(fgData, Nothing)
    End Sub

    Private Sub fgData_RowColChange(sender As Object, e As System.EventArgs) Handles fgData.RowColChange
        Try
            With fgData
                ' Skips updates while the grid is being reloaded with Redraw off.
                If Not .Redraw Then Exit Sub
                If .Row >= .Rows.Fixed Then
                    If Not IsEnquiry Then
                        btnEdit.Enabled = True
                        btnDelete.Enabled = True
                    End If
                Else
                    If Not IsEnquiry Then
                        btnEdit.Enabled = False
                        btnDelete.Enabled = False
                    End If
                End If
            End With
        Catch ex As System.Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex)
        End Try
    End Sub

    Private Sub fgData_DoubleClick(sender As Object, e As System.EventArgs) Handles fgData.DoubleClick
        ' Double-click acts only when the button is usable, so it opens View or Edit just as the
        ' button would.
        If btnEdit.Visible AndAlso btnEdit.Enabled Then btnEdit_Click(Me, Nothing)
    End Sub

    Private Sub fgData_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles fgData.KeyDown
        If e.KeyCode = Keys.Delete Then
            ' The Delete key goes through the same visibility and enabled checks, so enquiry users
            ' cannot delete from the keyboard.
            If btnDelete.Visible AndAlso btnDelete.Enabled Then btnDelete_Click(Me, Nothing)
        ElseIf e.KeyCode = Keys.F5 Then
            ' F5 drops the clicked column and the base order, so RefreshData goes back to the
            ' default name sort.
            miSortDirection = C1.Win.C1FlexGrid.SortFlags.Descending
            miSortColumn = -1
            mstrSort = ""
            RefreshData()
        End If
    End Sub

#End Region

#End Region

#Region "Button Handlers"

#Region "Button Handlers - Main"

    Private Sub btnExport_Click(sender As System.Object, e As System.EventArgs) Handles btnExport.Click
        Try
            ' Row 0 holds the report title and row 2 the creation line; row 1 is left empty.
            Dim ReportInfo(2, 0) As String
            Dim CreateDate As Date

            Me.Cursor = Cursors.WaitCursor
            pnlButtons.Enabled = False

            ReportInfo(0, 0) = Me.AccessibleDescription
            CreateDate = ServerDateTime
            ' The timestamp is taken from ServerDateTime, and the date and time are inserted into
            ' the localised text in place of %1 and %2.
            ReportInfo(2, 0) = LGS("litCreatedOnAt", "Created on %1 at %2", TextSuffixes.tsNone, FormatDateTime(CreateDate, DateFormat.ShortDate), FormatDateTime(CreateDate, DateFormat.ShortTime))

            With fgData
                .Focus()
                .Redraw = False
                ' The alternate row style is cleared for the export and then set to a fixed pale
                ' yellow afterwards.
                .Styles.Alternate.Clear()
                SendFlexGridToExcel(New C1.Win.C1FlexGrid.C1FlexGrid() {fgData}, ReportInfo, True)
                .Styles.Alternate.BackColor = Color.FromArgb(255, 255, 220)
                .Redraw = True
            End With

            Application.DoEvents()
            pnlButtons.Enabled = True
            Me.Cursor = Cursors.Default

        Catch ex As System.Exception
            fgData.Styles.Alternate.BackColor = Color.FromArgb(255, 255, 220)
            fgData.Redraw = True
            pnlButtons.Enabled = True
            Me.Cursor = Cursors.Default
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex)
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try

            mfAddEditPopup = New frmFennofenLocations
            mfAddEditPopup.Updated(ContactFormOpenMode.cfomAdd, 0)
            CType(Me.ParentForm, frmFMAFennofen).ShowPopup(Me.mfAddEditPopup)

        Catch ex As System.Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex)
        End Try
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try
            With fgData
                ' Needs a data row to be selected; with the header or nothing selected the click
                ' does nothing.
                If .Row < .Rows.Fixed Then Exit Sub

                Dim FormMode As ContactFormOpenMode = ContactFormOpenMode.cfomEdit
                If IsEnquiry Then FormMode = ContactFormOpenMode.cfomEnquiry
                mfAddEditPopup = New frmFennofenLocations
                ' The hidden identifier of the selected row is passed, and the form opens
                ' read-only for enquiry users.
                mfAddEditPopup.Updated(FormMode, .Rows(.Row).Item(mColName_Id))
                CType(Me.ParentForm, frmFMAFennofen).ShowPopup(Me.mfAddEditPopup)
            End With

        Catch ex As System.Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex)
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim Id As Integer = 0
        Dim iStep As Integer = 0
        Dim Msg As String = ""
        Try

            With fgData
                If .Row < .Rows.Fixed Then Exit Sub
                Id = .Rows(.Row).Item(mColName_Id)
                ' ValidDelete decides whether the address may be removed and fills Msg with the
                ' reason when it may not; iStep is passed so that its progress reaches the
                ' error report.
                If Not ucFennofenAddress.ValidDelete(Id, Msg, iStep) Then
                    MsgBoxTJ(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                    Exit Sub
                End If
                Msg = LGS("MsgRemoveConfirm", "Are you sure you want to remove this item?")
                If MsgBoxTJ(Msg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Title) = DialogResult.No Then Exit Sub
                If DeleteData(Id) Then
                    ' Picks a neighbour to reselect after the reload: the next row if one exists,
                    ' or the previous data row. For example, with one fixed row and five rows in
                    ' all, deleting row 4 selects row 3's identifier; deleting the only data row
                    ' gives 0, so the first row is selected.
                    If .Row < .Rows.Count - 1 Then
                        Id = .Rows(.Row + 1).Item(mColName_Id)
                    ElseIf .Row > .Rows.Fixed Then
                        Id = .Rows(.Row - 1).Item(mColName_Id)
                    Else
                        Id = 0
                    End If
                    RefreshData(Id)
                End If
            End With

        Catch ex As System.Exception
            If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Marks the address inactive inside one transaction, linking it to a new update-log entry;
    ''' since RefreshData only lists active addresses, the row then drops out of the grid. Returns
    ''' True only after a successful commit.
    ''' </summary>
    Private Function DeleteData(ByVal Id As Integer) As Boolean
        Dim iStep As Integer = 0
        Dim UpdateId As Integer = 0
        Dim SQL As String = ""

        mDB = New clsFennofenDBHandler

        Try

            iStep = 1
            mDB.Begin()

            ' If a row is deleted we insert the original values into the update_log table
            iStep = 2
            ' The log entry is created first so that its identifier can be stored on the address
            ' row within the same transaction.
            UpdateId = mDB.GetUpdateId("ADDRESSES", UpdateLogTypes.ultDeleted, Id, "Removed")

            iStep = 3
            SQL = "Update FENNOFEN.ADDRESSES Set Status=?, Update_Id=? Where Address_Id=?"
            mDB.ResetData()
            mDB.SetData("@Status", FennofenStatuses.stFENNOFENInactive)
            mDB.SetData("@Update_Id", UpdateId)
            mDB.SetData("@Address_Id", Id)
            mDB.UpdateSQL(SQL)

            iStep = 4
            mDB.Commit()
            DeleteData = True

        Catch ex As Exception

            ' Any failure undoes both the log entry and the status change before the error is
            ' reported with the address identifier and step.
            mDB.Rollback()

            If Id > 0 Then
                ex.Data.Add("TJ_Id", Id)
            End If
            If iStep > 0 Then
                ex.Data.Add("TJ_Step", iStep)
            End If
            If Not (mDB Is Nothing) Then
                mDB.SetExData(ex, "TJ", "")
            End If

            MsgBoxTJ(LGS("msgFailSave", "Unable to save data"),
                     MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex)

        End Try

        Application.DoEvents()
    End Function

#End Region

    ''' <summary>
    ''' After the popup saves, the grid reloads and selects the saved row by its identifier.
    ''' </summary>
    Private Sub mfAddEditPopup_SaveSuccessful(ByVal Id As Integer) Handles mfAddEditPopup.SaveSuccessful
        RefreshData(Id)
    End Sub

End Class
