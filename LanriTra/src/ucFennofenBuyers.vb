Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.SectionReportModel
Imports System.Drawing.Color

Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel

''' <summary>
''' Buyer maintenance control with three linked grids: fgData lists buyers, fgData2 holds the
''' expense types of the selected buyer, and fgData3 holds the cost centres of the selected expense
''' type. Selecting a row in one grid stores its key in mintKeyId or mintKeyId2 and reloads the grid
''' below it. Every child query and every add or delete therefore works against those two fields.
''' Edits happen in popups, and their SaveSuccessful events come back here to write rows and refresh
''' the affected grid.
''' </summary>
Public Class ucFennofenBuyers

    Public Delegate Sub AcceptButtonEventHandler(ByVal btn As Button)
    Public Delegate Sub CancelButtonEventHandler(ByVal btn As Button)

    Event AcceptButton As AcceptButtonEventHandler
    Event CancelButton As CancelButtonEventHandler

    ''' <summary>
    ''' Raised by RefreshData with the screen description and the number of buyers loaded, for
    ''' example "Our Buyers (12)".
    ''' </summary>
    Public Delegate Sub HeaderChangeEventHandler(ByVal Text As String)
    Event HeaderChange As HeaderChangeEventHandler

    ''' <summary>
    ''' Raised with a please-wait text while the buyer list loads, and with an empty string once
    ''' loading finishes or fails.
    ''' </summary>
    Public Delegate Sub StatusChangeEventHandler(ByVal Text As String)
    Event StatusChange As StatusChangeEventHandler

#Region " Declarations "
    ''' <summary>
    ''' Key of the hidden buyer id column; row lookups for edit, delete and re-selection read the
    ''' user id through it.
    ''' </summary>
    Private Const mColName_Id As String = "USER_ID"
    ''' <summary>
    ''' Grid column index of the header the user last clicked; -1 means no header sort is active and
    ''' only mstrSort applies.
    ''' </summary>
    Private miSortColumn As Integer = -1
    Private miSortDirection As SortFlags = SortFlags.Descending
    ''' <summary>
    ''' mstrSort is the tie-break order appended after any header sort. It is empty until the first
    ''' load sets it to Fennofen_User ascending, and F5 empties it again.
    ''' </summary>
    Private mstrSort As String = "", mstrSort2 As String = "", mstrSort3 As String = ""
    ''' <summary>
    ''' Shared selection state: mintKeyId holds the selected buyer's user id and mintKeyId2 the
    ''' selected expense type id, with 0 meaning nothing selected. The child refreshes bind them as
    ''' query parameters, and Add_ET_CC and Delete_ET_CC write rows for them, so both must be set
    ''' before those methods run.
    ''' </summary>
    Private mintKeyId As Integer = 0, mintKeyId2 As Integer = 0
    ''' <summary>
    ''' Database handler used by the refresh methods. DeleteData, Add_ET_CC and Delete_ET_CC replace
    ''' it with a fresh instance for their transaction, and later refreshes then use that instance.
    ''' </summary>
    Private mDB As clsFennofenDBHandler
    ''' <summary>
    ''' Popups are declared WithEvents so their SaveSuccessful events reach the handlers at the end
    ''' of the class; assigning a new instance to the field moves the handlers onto the new object.
    ''' </summary>
    Private WithEvents mfAddPopup As New frmFennofenPopupLists
    Private WithEvents mfEditPopup As New frmFennofenBuyerDetails
    Private WithEvents mfEditExpenseTypePopup As New frmFennofenExpenseType
#End Region

    ''' <summary>
    ''' Company number of the current user, used as the company filter in every query here; with
    ''' CaptionRight the company name is appended for display.
    ''' </summary>
    Friend ReadOnly Property FMACompany(Optional ByVal CaptionRight As Boolean = False) As String
        Get
            If CaptionRight Then
                FMACompany = gApp.CurrentFMAUser.Company.Number & " " & gApp.CurrentFMAUser.Company.Name
            Else
                FMACompany = gApp.CurrentFMAUser.Company.Number
            End If
        End Get
    End Property

    ''' <summary>
    ''' Caption for every message box raised by this control.
    ''' </summary>
    Friend ReadOnly Property Title() As String
        Get
            Return "FMA-Fennofen [" & Me.AccessibleDescription & "]"
        End Get
    End Property
    ''' <summary>
    ''' True for enquiry-type users and also for any user without the buyer edit permission, so the
    ''' edit right alone decides whether the screen is writable.
    ''' </summary>
    Friend ReadOnly Property IsEnquiry() As Boolean
        Get
            IsEnquiry = (FennofenUser.UserType = clsFennofenUser.FENNOFENUserType.utEnquiry)
            If Not (IsEnquiry) Then IsEnquiry = Not (FennofenUser.UserCanMaintain(clsFennofenUser.UserMaintenance.umBuyers_Edit))
        End Get
    End Property

    Public Sub New()
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Keeps the buyer grid filling the panel with the same margin on each side and above the
    ''' button strip. With the designer sizes the width is 800 - 10*2 = 780 and the height is 438 -
    ''' 10*2 = 418. On Error Resume Next skips any failing assignment without stopping the rest.
    ''' </summary>
    Private Sub pnlData_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlData.Resize
        On Error Resume Next
        With pnlData
            fgData.Width = .Width - (fgData.Left * 2)
            fgData.Height = pnlButtons.Top - (fgData.Top * 2)
        End With ' pnlData

    End Sub

    ''' <summary>
    ''' Right-aligns Delete, Edit and Register from the panel's right edge with 10-pixel gaps. At
    ''' width 800, Delete sits at 700, Edit at 600 and Register at 500, while Export keeps its
    ''' designer position on the left.
    ''' </summary>
    Private Sub pnlButtons_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlButtons.Resize
        On Error Resume Next
        With pnlButtons
            btnDelete.Left = .Width - btnDelete.Width - 10
            btnEdit.Left = btnDelete.Left - btnEdit.Width - 10
            btnAdd.Left = btnEdit.Left - btnAdd.Width - 10
            ' In enquiry mode Delete is hidden, so Edit (captioned View) moves into its slot at
            ' the right edge.
            If IsEnquiry Then btnEdit.Left = btnDelete.Left

        End With ' pnlButtons
    End Sub

    Private Sub pnlData2_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlData2.Resize
        On Error Resume Next
        With pnlData2
            fgData2.Width = .Width - (fgData2.Left * 2)
            fgData2.Height = pnlButtons2.Top - (fgData2.Top * 2)
        End With ' pnlData

    End Sub

    ''' <summary>
    ''' Applies the same right alignment to the expense type buttons, but with 5-pixel gaps between
    ''' them.
    ''' </summary>
    Private Sub pnlButtons2_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlButtons2.Resize
        On Error Resume Next
        With pnlButtons2
            btnDeleteExpenseType.Left = .Width - btnDeleteExpenseType.Width - 10
            btnEditExpenseType.Left = btnDeleteExpenseType.Left - btnEditExpenseType.Width - 5
            btnAddExpenseType.Left = btnEditExpenseType.Left - btnAddExpenseType.Width - 5
        End With ' pnlButtons
    End Sub

    Private Sub pnlData3_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlData3.Resize
        On Error Resume Next
        With pnlData3
            fgData3.Width = .Width - (fgData3.Left * 2)
            fgData3.Height = pnlButtons3.Top - (fgData3.Top * 2)
        End With ' pnlData3
    End Sub

    ''' <summary>
    ''' Only two cost centre buttons, aligned from the right like the other strips.
    ''' </summary>
    Private Sub pnlButtons3_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlButtons3.Resize
        On Error Resume Next
        With pnlButtons3
            btnDeleteCostCentre.Left = .Width - btnDeleteCostCentre.Width - 10
            btnAddCostCentre.Left = btnDeleteCostCentre.Left - btnAddCostCentre.Width - 5
        End With ' pnlButtons3
    End Sub
    ''' <summary>
    ''' Prepares the control for display: applies colours and localised captions, sets button
    ''' visibility from the user's rights and loads the buyer grid. HeaderText is passed back by
    ''' reference with the screen title, plus an enquiry suffix when the screen is read-only.
    ''' Returns True only when RefreshData succeeds; any exception shows a message and returns
    ''' False.
    ''' </summary>
    Friend Function Initialised(Optional ByRef HeaderText As String = "", _
                                    Optional ByVal AccountType As String = "", _
                                    Optional ByVal MenuNo As String = "000", _
                                    Optional ByVal Switch As String = "") As Boolean
        Try

            SetBackColour(Me)
            SplitContainer.Panel2.BackColor = White

            ' The handler must exist before RefreshData runs, because RefreshData binds its
            ' parameters on it.
            mDB = New clsFennofenDBHandler()

            ' The description doubles as the header text, the export title and the text inside
            ' Title.
            Me.AccessibleDescription = LGS("fennofenOurBuyers", "Our Buyers")
            HeaderText = Me.AccessibleDescription
            ' Read-only users lose Register and Delete, see Edit captioned as View, and get no
            ' expense type or cost centre buttons at all.
            If IsEnquiry Then
                HeaderText &= " - " & LGS("litEnquiry", "Enquiry")
                btnAdd.Visible = False
                btnDelete.Visible = False
                btnEdit.Text = LGS("cmdView", "View")
                pnlButtons2.Visible = False : pnlButtons3.Visible = False
            Else
                ' Register and Delete need the separate registration right; the visibility of Edit
                ' is left as designed.
                btnAdd.Visible = FennofenUser.UserCanMaintain(clsFennofenUser.UserMaintenance.umBuyers_Reg)
                btnDelete.Visible = FennofenUser.UserCanMaintain(clsFennofenUser.UserMaintenance.umBuyers_Reg)
                btnAdd.Text = LGS("cmdRegister", "Register")
                btnEdit.Text = LGS("cmdEdit", "Edit")
                btnDelete.Text = LGS("cmdDelete", "Delete")
                btnExport.Text = LGS("cmdExport", "Export")
                btnAddExpenseType.Text = LGS("cmdAdd", "Add")
                btnEditExpenseType.Text = LGS("cmdEdit", "Edit")
                btnDeleteExpenseType.Text = LGS("cmdDelete", "Delete")
                btnAddCostCentre.Text = LGS("cmdAdd", "Add")
                btnDeleteCostCentre.Text = LGS("cmdDelete", "Delete")
            End If

            If RefreshData() Then
                RaiseEvent StatusChange("")
                Return True
            End If


        Catch ex As Exception
            MsgBoxTJ(
             LGS("msgFailedToInitialise", "Failed to initialise") _
                , , , Title, , , ex)
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Builds the DataView sort string: the clicked column and direction first, then mstrSort as a
    ''' tie-break. Clicking PO_Limit descending gives "PO_Limit DESC, Fennofen_User Asc"; with
    ''' miSortColumn at -1, only "Fennofen_User Asc" is used. Sorting the DataView rather than the grid
    ''' keeps grid rows and data rows in the same order.
    ''' </summary>
    Private Sub SortData()
        ' ***********************************************
        ' * Sub for when header clicked.                *
        ' * Handles Sorting then calls Search Function. *
        ' ***********************************************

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
        DirectCast(fgData.DataSource, DataView).Sort = strSort

    End Sub

    ''' <summary>
    ''' Replaces the grid's own sort with SortData; setting Handled stops the grid from sorting
    ''' again on top of the DataView.
    ''' </summary>
    Private Sub fgData_BeforeSort(ByVal sender As Object, ByVal e As SortColEventArgs) Handles fgData.BeforeSort

        miSortColumn = e.Col
        miSortDirection = e.Order

        SortData()

        e.Handled = True

    End Sub

    ''' <summary>
    ''' After a sort the selected row index may point to a different buyer, so the selection logic
    ''' runs again to resync mintKeyId and the child grids.
    ''' </summary>
    Private Sub fgData_AfterSort(ByVal sender As Object, ByVal e As SortColEventArgs) Handles fgData.AfterSort
        fgData_RowColChange(fgData, Nothing)
    End Sub

#Region " Our Buyers No Child "

    ''' <summary>
    ''' Loads all active buyers of the current company into fgData, applies sort, headings and
    ''' widths, and then selects a row. When Id is above zero it is a user id to select after an add
    ''' or edit; otherwise the first row is selected. Selecting a row fires fgData_RowColChange,
    ''' which loads the expense types. iStep and strCol are attached to any exception so the message
    ''' shows where the load failed. Returns True on success.
    ''' </summary>
    Friend Function RefreshData(Optional ByVal Id As Integer = 0) As Boolean

        ' *************************************************
        ' *  Function to Refresh the Grid With DataView.  *
        ' *  Highlights selected Id where applicable      *
        ' *************************************************

        Dim iStep As Integer = 0
        Dim strSQL As String = "", strCol As String = ""

        Dim mDV As DataView, CellRange As New CellRange

        Try
            Me.Cursor = Cursors.WaitCursor
            RaiseEvent StatusChange(LGS("litPleaseWait", "Please wait..."))

            ' Localised text is placed into the SQL as a literal, so its single quotes are
            ' doubled; Buys_For shows [All] when the buyer has no buys-for address. Only users
            ' with a PO limit are listed, which is how DeleteData removes a buyer from this list.
            iStep = 1
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '''''''''''''' Get data for grid (use a dataview) ''''''''''''''
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            strSQL = "Select U.User_ID, U.Fennofen_User, U.Full_Name, U.Cost_Centre, CC.Cost_Centre_title, " &
                "BL.Address_Name Based_At, IsNull(AD.Address_Name, '" & Replace(LGS("fennofenAll", "[All]"), "'", "''") & "') Buys_For, " &
                "U.PO_Limit, USRA.Full_Name as Authoriser, IIF(U.SA_CODE IS NOT NULL, CONCAT(U.SA_CODE, ' - ', N.NOTE), NULL) AS SA_CODE_DESC, " &
                "U.Phone, U.Phone_Ext, U.Mobile, U.Email " &
                "From FENNOFEN.USERS U " &
                "LEFT JOIN FENNOFEN.USERS USRA On USRA.User_ID = U.Authoriser " &
                "LEFT JOIN FENNOFEN.ADDRESSES AD ON AD.Address_ID = U.Buys_For_Address_ID " &
                "LEFT JOIN FENNOFEN.ADDRESSES BL On BL.Address_ID = U.Based_At_Address_ID " &
                "LEFT JOIN FMAView.Cost_Centre_Master CC ON CC.Cost_Centre = U.Cost_Centre And CC.COMPANY_NUMBER = U.company " &
                "LEFT JOIN FENNOFEN.NOTES N ON U.SA_CODE = N.SHORT_CODE And U.COMPANY = N.COMPANY AND N.STATUS = ? " &
                "Where U.PO_LIMIT Is Not Null And U.Company = ? And U.Status = ?"

            ' Parameters are positional question marks, so SetData order must follow their order
            ' in the SQL: the note status in the NOTES join comes before the company and status in
            ' the WHERE clause.
            With mDB
                .ResetData()
                .SetData("@NoteStatus", FennofenStatuses.stFENNOFENActive)
                .SetData("@Company", FMACompany)
                .SetData("@Status", FennofenStatuses.stFENNOFENActive)

            End With ' Buyers mDB

            iStep = 2
            mDV = mDB.GetView(strSQL, False)

            iStep = 3
            With fgData
                ' While Redraw is off the RowColChange handlers exit at once, so binding data and
                ' setting headings here cannot trigger child reloads.
                .Redraw = False
                .DataSource = mDV
                Application.DoEvents()

                '''''''''''''''''''''''''''
                ''''''' Sort the Grid '''''
                '''''''''''''''''''''''''''
                iStep = 4
                ' Supplies the default tie-break sort on first load, or after F5 has cleared it.
                If mstrSort.Length = 0 Then
                    mstrSort = "Fennofen_User Asc"
                End If
                Call SortData()

                '''''''''''''''''''''''''''''''''''''''''''''''''''''
                '''''''''''''' Sets the column Headings '''''''''''''
                '''''''''''''''''''''''''''''''''''''''''''''''''''''
                iStep = 5
                ' Row 0 is the single fixed header row, and each heading is written into that
                ' row's cell for the named column. strCol records the column in use, so a missing
                ' column name shows up in the error data.
                strCol = "User_Id" : .Cols(strCol).Visible = False
                strCol = "Fennofen_User" : CellRange = .GetCellRange(0, .Cols(strCol).Index, 0, .Cols(strCol).Index)
                CellRange.Data = LGS("fennofenUserFennofen", "Fennofen User")
                strCol = "Full_Name" : CellRange = .GetCellRange(0, .Cols(strCol).Index, 0, .Cols(strCol).Index)
                CellRange.Data = LGS("fennofenName", "Name")
                strCol = "Cost_Centre" : CellRange = .GetCellRange(0, .Cols(strCol).Index, 0, .Cols(strCol).Index)
                CellRange.Data = LGS("fennofenCostCentreCode", "CC Code")
                strCol = "Cost_Centre_Title" : CellRange = .GetCellRange(0, .Cols(strCol).Index, 0, .Cols(strCol).Index)
                CellRange.Data = LGS("fennofenCostCentre", "Cost Centre")
                strCol = "Based_At" : CellRange = .GetCellRange(0, .Cols(strCol).Index, 0, .Cols(strCol).Index)
                CellRange.Data = LGS("fennofenBasedAt", "Based At")
                strCol = "Buys_For" : CellRange = .GetCellRange(0, .Cols(strCol).Index, 0, .Cols(strCol).Index)
                CellRange.Data = LGS("fennofenBuysFor", "Buys for")
                strCol = "PO_Limit"
                ' Negative limits appear in brackets, for example -1500 shows as (1,500.00).
                .Cols(.Cols(strCol).Index).Format = "###,##0.00;(###,##0.00)"
                .Cols(.Cols(strCol).Index).TextAlign = TextAlignEnum.RightCenter
                CellRange = .GetCellRange(0, .Cols(strCol).Index, 0, .Cols(strCol).Index)
                CellRange.StyleNew.TextAlign = TextAlignEnum.RightCenter
                CellRange.Data = LGS("fennofenAuthorisationLimitShort", "Auth. Limit")
                strCol = "Authoriser" : CellRange = .GetCellRange(0, .Cols(strCol).Index, 0, .Cols(strCol).Index)
                CellRange.Data = LGS("fennofenAuthoriser", "Authoriser")
                strCol = "SA_CODE_DESC" : CellRange = .GetCellRange(0, .Cols(strCol).Index, 0, .Cols(strCol).Index)
                CellRange.Data = LGS("fennofenSpecialAuthCategoryShort", "SA Category")
                strCol = "Phone" : CellRange = .GetCellRange(0, .Cols(strCol).Index, 0, .Cols(strCol).Index)
                CellRange.Data = LGS("fennofenTelephone", "Telephone")
                strCol = "Phone_Ext" : CellRange = .GetCellRange(0, .Cols(strCol).Index, 0, .Cols(strCol).Index)
                CellRange.Data = LGS("fennofenExtension", "Extention")
                strCol = "Mobile" : CellRange = .GetCellRange(0, .Cols(strCol).Index, 0, .Cols(strCol).Index)
                CellRange.Data = LGS("fennofenMobile", "Mobile")
                strCol = "Email" : CellRange = .GetCellRange(0, .Cols(strCol).Index, 0, .Cols(strCol).Index)
                CellRange.Data = LGS("fennofenEmail", "E-mail")

                strCol = ""

                '''''''''''''''''''''''''''''''''''''''''''''''''
                ''''''' Set alternate rows as yellow tint '''''''
                ''''''''' Freeze the appropriate Columns '''''''''
                iStep = 6
                ' Gives the frozen columns the alternate tint on every second data row, starting
                ' at the second data row; with no frozen columns the inner loop does nothing.
                Dim sty As CellStyle = .Styles.Add("altFrozen")
                sty.BackColor = .Styles.Alternate.BackColor
                Dim r, c As Integer
                For r = .Rows.Fixed + 1 To .Rows.Count - 1 Step 2
                    For c = 0 To .Cols.Frozen - 1
                        .SetCellStyle(r, c, sty)
                    Next
                Next

                iStep = 7
                .AutoSizeRows()
                .AutoSizeCols()

                ' Caps the auto-sized SA category column at 150 pixels so that long note text does
                ' not widen the grid.
                If .Cols(.Cols("SA_CODE_DESC").Index).Width > 150 Then .Cols(.Cols("SA_CODE_DESC").Index).Width = 150

                ' Clears the selection while Redraw is still off, so the row assignment further
                ' down is a change from -1 and fires RowColChange with Redraw back on.
                .Row = -1 : .Col = -1

                .Redraw = True
                iStep = 8
                RaiseEvent HeaderChange(Me.AccessibleDescription & " (" & mDV.ToTable.Rows.Count & ")")

            End With ' fgData

            Application.DoEvents()
            fgData.Visible = True
            ' Edit, Delete and all child buttons start disabled until a row is selected; in
            ' enquiry mode they are left alone because most of them are hidden.
            If Not IsEnquiry Then
                btnEdit.Enabled = False
                btnDelete.Enabled = False
                btnAddExpenseType.Enabled = False
                btnEditExpenseType.Enabled = False
                btnDeleteExpenseType.Enabled = False
                btnAddCostCentre.Enabled = False
                btnDeleteCostCentre.Enabled = False
            End If
            ' Export is available only when there is at least one buyer.
            btnExport.Enabled = (mDV.ToTable.Rows.Count > 0)

            ' Finds the row whose user id matches Id and selects it; if none matches, the
            ' selection stays cleared.
            If Id > 0 Then  'Highlight record just added or edited
                iStep = 9
                With fgData
                    For iRow As Integer = .Rows.Fixed To .Rows.Count - 1
                        If Id = .Rows(iRow).Item(mColName_Id) Then
                            .ShowCell(iRow, .Col)
                            .Row = iRow
                            Exit For
                        End If
                    Next
                End With ' fgData
            Else
                iStep = 10
                If mDV.ToTable.Rows.Count > 0 Then
                    fgData.Row = fgData.Rows.Fixed : fgData.Col = 0
                Else
                    ' With no buyers no row change will fire, so the keys are reset and the
                    ' expense type grid is reloaded directly for the cleared keys.
                    iStep = 11 : mintKeyId = 0 : mintKeyId2 = 0 : RefreshData_ExpenseTypes()
                End If

            End If
            RefreshData = True

        Catch ex As Exception
            If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
            If strCol.Length > 0 Then ex.Data.Add("TJ_ColKey", strCol)
            MsgBoxTJ(
                LGS("msgErrorSearching", "An error occurred whilst searching.") _
                , , , Title, , , ex)
        End Try

        ' The cursor and status are reset after both success and failure.
        Me.Cursor = Cursors.Default
        RaiseEvent StatusChange("")
    End Function

#Region " Buttons "

#Region " Export "
    ''' <summary>
    ''' Exports the buyer grid with a three-line heading array: row 0 holds the screen description,
    ''' row 1 is left empty, and row 2 holds the server date and time of the export.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExport.Click

        Try
            Dim strHead(2, 0) As String
            Dim strTag As String = ""

            ' Disabling the button strip stops a second export or any other button action while
            ' this one runs.
            Me.Cursor = Cursors.WaitCursor : pnlButtons.Enabled = False

            strHead(0, 0) = Me.AccessibleDescription
            Dim dtWhen As DateTime = ServerDateTime
            strHead(2, 0) = LGS("litCreatedOnAt", "Created on %1 at %2", , FormatDateTime(dtWhen, DateFormat.ShortDate), FormatDateTime(dtWhen, DateFormat.ShortTime))
            With fgData
                .Focus()

                ' The alternate-row tint is cleared for the export and restored afterwards to a
                ' fixed pale yellow. The grid's Tag is swapped for the description and put back
                ' when the export is done.
                .Redraw = False : .Styles.Alternate.Clear()
                strTag = CStr(.Tag)
                .Tag = Me.AccessibleDescription

                Try
                    SendFlexGridToExcel({fgData}, strHead)
                Finally
                    .Styles.Alternate.BackColor = Color.FromArgb(255, 255, 220)
                    .Tag = strTag
                    .Redraw = True

                    Application.DoEvents()
                End Try
            End With 'fgData

        Catch ex As Exception
            MsgBoxTJ(
            "An error occurred in " & sender.text.ToString.Replace("&", "") & ".",
            , , Title, , , ex)
        Finally
            pnlButtons.Enabled = True : Me.Cursor = Cursors.Default
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Opens the buyer picker list. The chosen user comes back through mfAddPopup_SaveSuccessful,
    ''' which then opens the details form in new mode.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click

        Try
            mfAddPopup = New frmFennofenPopupLists
            mfAddPopup.Initialised(frmFennofenPopupLists.ListTypes.ltBuyer, 0)

            DirectCast(Me.ParentForm, frmFMAFennofen).ShowPopup(mfAddPopup)

        Catch ex As Exception
            MsgBoxTJ(
            "An error occurred in " & sender.text.ToString.Replace("&", "") & ".",
            , , Title, , , ex)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the selected buyer's details, read-only in enquiry mode. The grid and the button are
    ''' disabled during the call and re-enabled in Finally, which also runs on the Exit Try taken
    ''' when no data row is selected. A successful save returns through mfEditPopup_SaveSuccessful.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click
        Try
            With fgData
                .Enabled = False : btnEdit.Enabled = False

                If .Row < .Rows.Fixed Then Exit Try

                Dim opMode As ContactFormOpenMode = ContactFormOpenMode.cfomEdit

                If IsEnquiry Then opMode = ContactFormOpenMode.cfomEnquiry
                mfEditPopup = New frmFennofenBuyerDetails

                mfEditPopup.Updated(opMode, .Rows(.Row)(mColName_Id))

                DirectCast(Me.ParentForm, frmFMAFennofen).ShowPopup(mfEditPopup)

            End With ' fgData ----------------------------------------

        Catch ex As Exception
            MsgBoxTJ(
            "An error occurred in " & sender.text.ToString.Replace("&", "") & ".",
            , , Title, , , ex)

        Finally
            fgData.Enabled = True : btnEdit.Enabled = True

        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected buyer after ValidDelete passes and the user confirms, then reloads the
    ''' grid with a neighbouring buyer selected.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click

        Dim iCode As Integer = 0

        Try
            With fgData

                If .Row < .Rows.Fixed Then Exit Try

                iCode = .Rows(.Row).Item(mColName_Id)

                Dim mUser As New clsFennofenUser

                If Not mUser.ValidDelete(iCode, Title) Then Exit Sub

                If MsgBoxTJ(LGS("MsgRemoveConfirm", "Are you sure you want to remove this item?"), MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Exclamation, Title) = MsgBoxResult.No Then Exit Sub

                ' The neighbour is read before the reload, while the grid still shows the removed
                ' row. With one fixed row and data rows 1 to 3, removing row 1 or row 3 selects
                ' row 2's buyer. Removing the only data row passes 0, so the first row is
                ' selected.
                If DeleteData(iCode) Then
                    If .Row < .Rows.Count - 1 Then
                        iCode = .Rows(.Row + 1).Item(mColName_Id)
                    ElseIf .Row > .Rows.Fixed Then
                        iCode = .Rows(.Row - 1).Item(mColName_Id)
                    Else
                        iCode = 0
                    End If
                    RefreshData(iCode)
                End If

            End With ' fgData

        Catch ex As Exception
            MsgBoxTJ(
            "An error occurred in " & sender.text.ToString.Replace("&", "") & ".",
            , , Title, , , ex)
        End Try

    End Sub

    ''' <summary>
    ''' Removes buyer status rather than the user. All expense type and cost centre rows for the
    ''' user are deleted, and PO_LIMIT and the buys-for address are cleared, which drops the user
    ''' out of the buyer query. Both statements and the update log entry run in one transaction; any
    ''' failure rolls back, shows a message and returns False.
    ''' </summary>
    Private Function DeleteData(ByVal Id As Integer) As Boolean

        Dim iStep As Integer = 0
        Dim strSQL As String = ""
        mDB = New clsFennofenDBHandler()

        Dim IntUpdate As Integer = 0

        Try
            iStep = 1
            mDB.Begin() ' Start transaction

            iStep = 2 ' Create Update Log Entry for User history record
            ' Logged as a modification because the user row itself is kept; the update id is
            ' written onto that row below.
            IntUpdate = mDB.GetUpdateId("USERS", UpdateLogTypes.ultModified, Id, "Remove Buyer")

            iStep = 3
            ' Child rows are deleted first so that no expense type permissions remain for a user
            ' who is no longer listed as a buyer.
            strSQL = "Delete From FENNOFEN.BUYER_EXPENSE_TYPE_CC Where User_ID = ?"

            mDB.ResetData()
            mDB.SetData("@User_Id", Id)
            mDB.UpdateSQL(strSQL)

            iStep = 4
            strSQL = "Update FENNOFEN.USERS Set PO_LIMIT=NULL, BUYS_FOR_ADDRESS_ID=NULL, Update_Id= ? Where User_Id = ?"

            mDB.ResetData()
            mDB.SetData("@Update_Id", IntUpdate)
            mDB.SetData("@User_Id", Id)
            mDB.UpdateSQL(strSQL)

            iStep = 5
            mDB.Commit() ' Successfully commited database changes

            DeleteData = True

        Catch ex As Exception
            mDB.Rollback() ' Rollback databse transaction
            '''''''''''''''''''''''''''''''''''''''''''''''
            ''''''''''' Add into the error object '''''''''
            '''''''''''''''''''''''''''''''''''''''''''''''
            If Id > 0 Then ex.Data.Add("TJ_Id", Id)
            If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
            mDB?.SetExData(ex)

            MsgBoxTJ(
            LGS("msgFailSave", "Unable to save data") _
                , , , Title, , , ex)

        End Try
        Application.DoEvents()

    End Function

#End Region

#Region " Return Key "
    ''' <summary>
    ''' The Delete key goes through the button only when it is visible and enabled, so the same
    ''' rights and selection checks apply. F5 drops any header sort, resets the default order and
    ''' reloads.
    ''' </summary>
    Private Sub fgData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fgData.KeyDown

        If e.KeyCode = Keys.Delete Then
            If btnDelete.Visible AndAlso btnDelete.Enabled Then btnDelete_Click(Me, Nothing)
        ElseIf e.KeyCode = Keys.F5 Then
            miSortDirection = SortFlags.Descending : miSortColumn = -1 : mstrSort = ""
            Call RefreshData()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Tracks the selected buyer: stores its user id in mintKeyId, clears the expense type key, and
    ''' enables Edit, Delete and adding expense types. The expense type edit and delete buttons and
    ''' the cost centre buttons wait for a row in fgData2. On a header row, or with no row,
    ''' everything is disabled. The expense type grid is always reloaded for the new key.
    ''' </summary>
    Private Sub fgData_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgData.RowColChange

        Try
            With fgData
                ' Skipped while a grid load has Redraw off; any row the load selects after turning
                ' Redraw back on arrives here again.
                If Not .Redraw Then Exit Sub
                If .Row >= .Rows.Fixed Then
                    mintKeyId = .Rows(.Row).Item(mColName_Id) : mintKeyId2 = 0

                    If Not IsEnquiry Then
                        btnEdit.Enabled = True
                        btnDelete.Enabled = True
                        btnAddExpenseType.Enabled = True
                        btnEditExpenseType.Enabled = False
                        btnDeleteExpenseType.Enabled = False
                        btnAddCostCentre.Enabled = False
                        btnDeleteCostCentre.Enabled = False
                    End If

                Else
                    mintKeyId = 0 : mintKeyId2 = 0

                    If Not IsEnquiry Then
                        btnEdit.Enabled = False
                        btnDelete.Enabled = False
                        btnAddExpenseType.Enabled = False
                        btnEditExpenseType.Enabled = False
                        btnDeleteExpenseType.Enabled = False
                        btnAddCostCentre.Enabled = False
                        btnDeleteCostCentre.Enabled = False
                    End If
                End If
                RefreshData_ExpenseTypes()

            End With ' 

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".",
             , , Title, , , ex)
        End Try

    End Sub

    ''' <summary>
    ''' A double-click acts like Edit (or View) when that button is usable.
    ''' </summary>
    Private Sub fgData_DoubleClick(sender As Object, e As EventArgs) Handles fgData.DoubleClick
        If btnEdit.Visible AndAlso btnEdit.Enabled Then btnEdit_Click(Me, Nothing)
    End Sub
#End Region
  
#Region " Our Buyers (Expense Types) "
    ''' <summary>
    ''' The Delete key reaches the expense type delete only when its button is visible and enabled.
    ''' </summary>
    Private Sub fgData2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fgData2.KeyDown

        If e.KeyCode = Keys.Delete Then
            If btnDeleteExpenseType.Visible AndAlso btnDeleteExpenseType.Enabled Then btnDeleteExpenseType_Click(Me, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Opens the expense type picker for the selected buyer. The selection comes back through
    ''' mfAddPopup_SaveSuccessful and is written by Add_ET_CC.
    ''' </summary>
    Private Sub btnAddExpenseType_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddExpenseType.Click

        Try
            mfAddPopup = New frmFennofenPopupLists
            mfAddPopup.Initialised(frmFennofenPopupLists.ListTypes.ltBuyerExpenseTypes, , mintKeyId)
            DirectCast(Me.ParentForm, frmFMAFennofen).ShowPopup(mfAddPopup)

        Catch ex As Exception
            MsgBoxTJ(
            "An error occurred in " & sender.text.ToString.Replace("&", "") & ".",
            , , Title, , , ex)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the expense type form for the selected row and buyer. A save returns through
    ''' mfEditExpenseTypePopup_SaveSuccessful, which reloads the types and selects the saved one.
    ''' </summary>
    Private Sub btnEditExpenseType_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEditExpenseType.Click
        Try
            With fgData2
                If .Row < .Rows.Fixed Then Exit Try
                mfEditExpenseTypePopup = New frmFennofenExpenseType
                mfEditExpenseTypePopup.Updated(ContactFormOpenMode.cfomEdit, .Rows(.Row)("Expense_Type_ID"), mintKeyId)
                DirectCast(Me.ParentForm, frmFMAFennofen).ShowPopup(mfEditExpenseTypePopup)

            End With ' fgData ----------------------------------------

        Catch ex As Exception
            MsgBoxTJ(
            "An error occurred in " & sender.text.ToString.Replace("&", "") & ".",
            , , Title, , , ex)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the whole expense type from the buyer, including all its cost centre rows, after the
    ''' user confirms.
    ''' </summary>
    Private Sub btnDeleteExpenseType_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeleteExpenseType.Click

        Try
            With fgData2
                If .Row < .Rows.Fixed Then Exit Try

                ' Delete_ET_CC reads the type from mintKeyId2, so the field is set from the
                ' current row before the call.
                mintKeyId2 = .Rows(.Row)("Expense_Type_ID")

                If MsgBoxTJ("Are you sure you want to Remove this Expense type from this Buyer ?",
                            MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Title) = MsgBoxResult.No Then Exit Sub

                ' An empty cost centre makes Delete_ET_CC delete every row for this buyer and
                ' type.
                If Delete_ET_CC("", 0) Then RefreshData_ExpenseTypes()

            End With ' fgData ----------------------------------------

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".",
            , , Title, , , ex)

        End Try
    End Sub

    ''' <summary>
    ''' Loads the expense types of the buyer in mintKeyId into fgData2, one row per type. When Id is
    ''' above zero it is an expense type id to select after an edit; otherwise the first row is
    ''' selected, which fires fgData2_RowColChange and loads the cost centres.
    ''' </summary>
    Private Sub RefreshData_ExpenseTypes(Optional ByVal Id As Integer = 0)

        Dim iStep As Integer = 0
        Dim strSQL As String = "", strStatus As String = "", strCol As String = ""

        Dim mDV As DataView, CellRange As New CellRange

        Try
            Me.Cursor = Cursors.WaitCursor
            iStep = 1

            ' Turns the status code into localised text inside the SQL, with quotes doubled
            ' because the text becomes a literal; any other status shows as null.
            strStatus = "CASE E.Status When " & FennofenStatuses.stFENNOFENActive & " Then '" &
                        Replace(LGS("fennofenStatusActive", "Active"), "'", "''") & "' WHEN " &
                        FennofenStatuses.stFENNOFENInActive & " THEN '" &
                        Replace(LGS("fennofenStatusInactive", "Inactive"), "'", "''") & "' ELSE NULL END as STATUS"

            ' Although the join is a LEFT JOIN, the BE.User_ID filter keeps only types that have
            ' rows for this buyer. A type with cost centre rows 100 and 200 yields one grouped
            ' row, whose limit is the larger of the two PO limits.
            strSQL = "Select E.Expense_Type_ID, E.Expense_Type_Name, Max(BE.PO_Limit) As PO_Limit, " & strStatus &
                     " From FENNOFEN.EXPENSE_TYPES E" &
                     " Left Join FENNOFEN.BUYER_EXPENSE_TYPE_CC BE ON E.Expense_Type_ID = BE.Expense_Type_ID " &
                     " Where E.Company = ? And BE.User_ID = ? Group by E.Expense_Type_ID, E.Expense_Type_Name, E.Status"


            mDB.ResetData()
            mDB.SetData("@Company", FMACompany)
            mDB.SetData("@User_Id", mintKeyId)
            iStep = 2
            mDV = mDB.GetView(strSQL, False)
            ' With no types there is nothing to edit or delete, and nothing to add cost centres
            ' to.
            If mDV.Count = 0 Then btnEditExpenseType.Enabled = False : btnDeleteExpenseType.Enabled = False : btnAddCostCentre.Enabled = False

            With fgData2
                iStep = 3
                .Redraw = False
                .DataSource = mDV
                Application.DoEvents()
                ' fgData2 has two fixed rows: row 0 is merged into one title across the columns,
                ' and row 1 holds the column headings.
                .Rows(0).AllowMerging = True

                '''''''''''''''''''''''''''
                ''''''' Sort the Grid '''''
                '''''''''''''''''''''''''''
                iStep = 4
                ' Always sorted by expense type name; this grid has no header sort.
                mstrSort2 = "Expense_Type_Name Asc"
                DirectCast(.DataSource, DataView).Sort = mstrSort2
                '''''''''''''''''''''''''''''''''''''''''''''''''''''
                '''''''''''''' Sets the column Headings '''''''''''''
                '''''''''''''''''''''''''''''''''''''''''''''''''''''
                iStep = 5
                strCol = "Expense_Type_ID" : .Cols(strCol).Visible = False
                strCol = "Expense_Type_Name" : CellRange = .GetCellRange(1, .Cols(strCol).Index, 1, .Cols(strCol).Index)
                CellRange.Data = LGS("fennofenExpenseType", "Expense Type")
                strCol = "PO_Limit"
                .Cols(.Cols(strCol).Index).Format = "###,##0.00;(###,##0.00)"
                .Cols(.Cols(strCol).Index).TextAlign = TextAlignEnum.RightCenter
                CellRange = .GetCellRange(1, .Cols(strCol).Index, 1, .Cols(strCol).Index)
                CellRange.StyleNew.TextAlign = TextAlignEnum.RightCenter
                CellRange.Data = LGS("fennofenAuthorisationLimitShort", "Auth. Limit")
                strCol = "Status" : CellRange = .GetCellRange(1, .Cols(strCol).Index, 1, .Cols(strCol).Index)
                CellRange.Data = LGS("fennofenStatus", "Status")
                ' Writes the title across row 0, from the name column to the status column, so the
                ' merge can join the cells.
                CellRange = .GetCellRange(0, .Cols("Expense_Type_Name").Index, 0, .Cols(strCol).Index)
                CellRange.Data = LGS("Buy0018", "Permitted Expense Types")

                strCol = ""

                iStep = 6
                .AutoSizeRows()
                .AutoSizeCols()
                ' Cleared while Redraw is off, so the selection below counts as a change and fires
                ' RowColChange.
                .Row = -1 : .Col = -1
                .Redraw = True

                If Id > 0 Then  'Hightlight record just added or edited
                    iStep = 7
                    With fgData2
                        For iRow As Integer = .Rows.Fixed To .Rows.Count - 1
                            If Id = .Rows(iRow).Item("Expense_Type_ID") Then
                                .ShowCell(iRow, .Col)
                                .Row = iRow
                                Exit For
                            End If
                        Next
                    End With ' fgData
                Else
                    iStep = 8
                    If mDV.ToTable.Rows.Count > 0 Then
                        .Row = .Rows.Fixed : .Col = 0
                    Else
                        ' With no types no row change fires, so the cost centre grid is reloaded
                        ' directly with the type key cleared.
                        iStep = 9 : mintKeyId2 = 0 : RefreshData_CostCentres()
                    End If

                End If
                Application.DoEvents()
                .Visible = True

            End With ' fgData

        Catch ex As Exception
            If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
            If strCol.Length > 0 Then ex.Data.Add("TJ_ColKey", strCol)
            MsgBoxTJ(
                LGS("msgErrorSearching", "An error occurred whilst searching.") _
                , , , Title, , , ex)
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Tracks the selected expense type in mintKeyId2 and enables its edit, delete and add cost
    ''' centre buttons; the cost centre delete waits for a row in fgData3. The cost centre grid is
    ''' always reloaded afterwards.
    ''' </summary>
    Private Sub fgData2_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgData2.RowColChange

        Try
            With fgData2
                ' Skipped during a load, in the same way as for the buyer grid.
                If Not .Redraw Then Exit Sub
                If .Row >= .Rows.Fixed Then
                    mintKeyId2 = .Rows(.Row)("Expense_Type_ID")

                    If Not IsEnquiry Then
                        btnEditExpenseType.Enabled = True
                        btnDeleteExpenseType.Enabled = True
                        btnAddCostCentre.Enabled = True
                        btnDeleteCostCentre.Enabled = False
                    End If

                Else

                    mintKeyId2 = 0

                    If Not IsEnquiry Then
                        btnEditExpenseType.Enabled = False
                        btnDeleteExpenseType.Enabled = False
                        btnAddCostCentre.Enabled = False
                        btnDeleteCostCentre.Enabled = False
                    End If
                End If
                RefreshData_CostCentres()


            End With ' 

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".",
             , , Title, , , ex)

        End Try

    End Sub

    Private Sub fgData2_DoubleClick(sender As Object, e As EventArgs) Handles fgData2.DoubleClick
        If btnEditExpenseType.Visible AndAlso btnEditExpenseType.Enabled Then btnEditExpenseType_Click(Me, Nothing)
    End Sub

#End Region

#Region " Cost_Centres "
    ''' <summary>
    ''' Loads into fgData3 the cost centres allowed for the buyer in mintKeyId under the expense
    ''' type in mintKeyId2, with cost centre titles taken from the cost centre master of the same
    ''' company.
    ''' </summary>
    Private Sub RefreshData_CostCentres()

        Dim iStep As Integer = 0
        Dim strSQL As String = "", strCostCentre As String = "", strCol As String = ""

        Dim mDV As DataView, CellRange As New CellRange

        Try
            Me.Cursor = Cursors.WaitCursor
            iStep = 1

            ' The five-space placeholder written by Add_ET_CC and Delete_ET_CC shows as [All]. SQL
            ' Server ignores trailing spaces when comparing strings, so the placeholder equals ''.
            ' A type with no specific cost centre therefore appears as a single [All] row.
            strCostCentre = "CASE ET.Cost_Centre WHEN '' THEN '" & Replace(LGS("fennofenAll", "[All]"), "'", "''") & "' ELSE ET.Cost_Centre END as Cost_Centre"
            strSQL = "Select " & strCostCentre & ", CCM.Cost_Centre_Title " &
                "From FENNOFEN.BUYER_EXPENSE_TYPE_CC ET " &
                "Join FENNOFEN.EXPENSE_TYPES E On E.Expense_Type_Id = ET.Expense_Type_Id " &
                "Left Join FMAView.Cost_Centre_Master CCM On CCM.Cost_Centre = ET.Cost_Centre And CCM.Company_Number = E.Company " &
                "Where E.Company = ? And User_ID = ? And E.Expense_Type_ID = ?"

            mDB.ResetData()

            mDB.SetData("@Company", FMACompany)
            mDB.SetData("@User_Id", mintKeyId)
            mDB.SetData("@Expense_Type_ID", mintKeyId2)
            iStep = 2
            mDV = mDB.GetView(strSQL, False)
            ' With no rows there is nothing to delete.
            If mDV.Count = 0 Then btnDeleteCostCentre.Enabled = False

            With fgData3
                iStep = 3
                .Redraw = False
                .DataSource = mDV
                Application.DoEvents()
                ' Row 0 is merged into one title over both columns; row 1 holds the headings.
                .Rows(0).AllowMerging = True

                '''''''''''''''''''''''''''
                ''''''' Sort the Grid '''''
                '''''''''''''''''''''''''''
                iStep = 4

                ' Uses a fixed sort by cost centre code; this grid has no header sort.
                mstrSort2 = "Cost_Centre Asc"
                DirectCast(.DataSource, DataView).Sort = mstrSort2

                '''''''''''''''''''''''''''''''''''''''''''''''''''''
                '''''''''''''' Sets the column Headings '''''''''''''
                '''''''''''''''''''''''''''''''''''''''''''''''''''''
                iStep = 5
                strCol = "Cost_Centre" : CellRange = .GetCellRange(1, .Cols(strCol).Index, 1, .Cols(strCol).Index)

                CellRange.Data = LGS("fennofenCostCentreCode", "CC Code")
                strCol = "Cost_Centre_Title" : CellRange = .GetCellRange(1, .Cols(strCol).Index, 1, .Cols(strCol).Index)
                CellRange.Data = LGS("fennofenCostCentre", "Cost Centre")
                CellRange = .GetCellRange(0, .Cols("Cost_Centre").Index, 0, .Cols(strCol).Index)
                CellRange.Data = LGS("Buy0017", "Cost Centres per Expense Type")

                strCol = ""
                iStep = 6
                .AutoSizeRows()
                .AutoSizeCols()

                .Row = -1 : .Col = -1
                .Redraw = True
                iStep = 7
                ' Scrolls to the first data row when there is one. No row is selected, so the cost
                ' centre delete stays disabled until the user picks one.
                If mDV.ToTable.Rows.Count > 0 Then
                    .ShowCell(.Rows.Fixed, .Col)
                Else
                    .ShowCell(.Row, .Col)
                End If
                Application.DoEvents()
                .Visible = True

            End With ' fgData

        Catch ex As Exception
            If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
            If strCol.Length > 0 Then ex.Data.Add("TJ_ColKey", strCol)
            MsgBoxTJ(
                LGS("msgErrorSearching", "An error occurred whilst searching.") _
                , , , Title, , , ex)
        End Try

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' The cost centre delete is allowed only on a numeric code, so the [All] placeholder row, and
    ''' any other non-numeric code, cannot be removed this way.
    ''' </summary>
    Private Sub fgData3_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgData3.RowColChange

        Try

            With fgData3
                If Not .Redraw Then Exit Sub
                If .Row >= .Rows.Fixed Then
                    If Not IsEnquiry Then
                        If IsNumeric(.Rows(.Row)("Cost_Centre")) Then
                            btnDeleteCostCentre.Enabled = True
                        Else
                            btnDeleteCostCentre.Enabled = False
                        End If
                    End If ' Not IsEnquiry
                Else
                    If Not IsEnquiry Then btnDeleteCostCentre.Enabled = False
                End If
            End With ' fgData3

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".",
            , , Title, , , ex)
        End Try
    End Sub
    ''' <summary>
    ''' The Delete key reaches the cost centre delete only when its button is visible and enabled.
    ''' </summary>
    Private Sub fgData3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fgData3.KeyDown

        If e.KeyCode = Keys.Delete Then
            If btnDeleteCostCentre.Visible AndAlso btnDeleteCostCentre.Enabled Then btnDeleteCostCentre_Click(Me, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Opens the cost centre picker for the selected buyer and expense type. The picks come back
    ''' through mfAddPopup_SaveSuccessful and Add_ET_CC, with mintKeyId2 still set so they are added
    ''' as cost centres.
    ''' </summary>
    Private Sub btnAddCostCentre_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddCostCentre.Click

        Try
            mfAddPopup = New frmFennofenPopupLists
            mfAddPopup.Initialised(frmFennofenPopupLists.ListTypes.ltBuyerCostCentres, , mintKeyId, mintKeyId2)
            DirectCast(Me.ParentForm, frmFMAFennofen).ShowPopup(mfAddPopup)

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".",
            , , Title, , , ex)

        End Try
    End Sub

    ''' <summary>
    ''' Removes one cost centre from the selected expense type after the user confirms. The current
    ''' row count for the buyer and type is read first, so Delete_ET_CC can tell whether this is the
    ''' last row.
    ''' </summary>
    Private Sub btnDeleteCostCentre_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeleteCostCentre.Click

        Dim strCostCentre As String = "", strSQL As String = ""
        Dim iCount As Integer = 0
        Try
            With fgData3
                If .Row < .Rows.Fixed Then Exit Try

                strCostCentre = CNullStr(.Rows(.Row)("COST_CENTRE"))
                ' A blank cost centre (the placeholder) is never deleted here.
                If strCostCentre.Trim.Length = 0 Then Exit Try

                If MsgBoxTJ("Are you sure you want to Remove this Cost Centre from this Expense Type ?",
                            MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Title) = MsgBoxResult.No Then Exit Sub
                'Check to to see how many CCs there are for Buyer & Expense Type 
                'If there is only one there will have to be a space put in its place

                strSQL = "Select Count(User_ID) From FENNOFEN.Buyer_Expense_Type_CC Where User_ID = ? And Expense_Type_ID = ?"
                mDB.ResetData() : mDB.SetData("@UserId", mintKeyId) : mDB.SetData("@ExpTypeId", mintKeyId2)
                ' For example, with rows 100 and 200 the count is 2 and the row is deleted. With
                ' only 100 left the count is 1 and the row becomes the placeholder, so the type is
                ' kept and shows as [All].
                iCount = mDB.GetField(strSQL, False)
                If Delete_ET_CC(strCostCentre, iCount) Then RefreshData_CostCentres()

            End With ' fgData3

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".",
            , , Title, , , ex)

        End Try
    End Sub

    ''' <summary>
    ''' Writes the rows selected in a popup list to FENNOFEN.BUYER_EXPENSE_TYPE_CC for the buyer in
    ''' mintKeyId, all in one transaction. With mintKeyId2 at 0, each selected ReturnKey is an
    ''' expense type and is added with the five-space placeholder cost centre. Otherwise each
    ''' ReturnKey is a cost centre added under mintKeyId2. Returns True only after a commit.
    ''' </summary>
    Private Function Add_ET_CC(ByVal fgListBox As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean

        Dim iStep As Integer = 0
        Dim iRow As Integer = 0, iRet As Integer = 0, IntUpdate As Integer = 0
        ' strCC starts as the placeholder, and expense type mode never changes it.
        Dim IntExType As Integer = 0, strCC As String = "     ", strUpdate As String = ""
        Dim strSQL As String = ""

        mDB = New clsFennofenDBHandler()

        Try
            iStep = 1
            mDB.Begin() 'Start DB Transaction

            iStep = 2
            With fgListBox
                ' Only selected rows are written; unselected rows are skipped.
                For iRow = .Rows.Fixed To .Rows.Count - 1 'Current row searching now
                    If .Rows(iRow).Selected Then
                        iStep = 3
                        If mintKeyId2 = 0 Then
                            IntExType = .Rows(iRow).Item("ReturnKey")
                            strUpdate = "ET" & IntExType.ToString()
                        Else
                            IntExType = mintKeyId2
                            strCC = .Rows(iRow).Item("ReturnKey").ToString()
                            strUpdate = "ET" & IntExType.ToString() & " CC" & strCC
                        End If

                        ' Writes one update log entry per row, described as "ET<type>" or
                        ' "ET<type> CC<code>", for example "ET3 CC100".
                        IntUpdate = mDB.GetUpdateId("BUYER_EXPENSE_TYPE_CC", UpdateLogTypes.ultNew, mintKeyId, strUpdate)
                        iStep = 4 ' Add Buyer_Expense_Type_CC Record
                        ' This insert-select adds nothing when the same buyer, type and cost
                        ' centre already exist, so adding a duplicate is harmless. The PO limit is
                        ' copied from the highest limit already held for this buyer and type. For
                        ' a type the buyer does not yet have, the subquery returns no row and the
                        ' limit is null.
                        strSQL = "Insert Into FENNOFEN.BUYER_EXPENSE_TYPE_CC (User_Id, Expense_Type_Id, Cost_Centre, PO_Limit, Update_ID) "
                        strSQL &= "Select ?,?,?, (Select MAX(PO_Limit) From FENNOFEN.BUYER_EXPENSE_TYPE_CC Where " &
                            "User_Id=? And Expense_Type_Id=? " &
                            "Group By User_Id, Expense_Type_Id) ,? " & ' get defualt PO_Limit for posible new record
                            "Where (Select COUNT(*) From FENNOFEN.BUYER_EXPENSE_TYPE_CC Where User_Id=? And Expense_Type_Id=? And Cost_Centre=?)=0" ' Where potential record does not already exist
                        ' Binds nine positional values in the order of the question marks: the
                        ' three inserted columns, the two for the limit subquery, the update id,
                        ' then the three for the existence check.
                        mDB.ResetData()
                        mDB.SetData("@User_Id", mintKeyId)
                        mDB.SetData("@Expense_Type_ID", IntExType)
                        mDB.SetData("@Cost_Centre", strCC)
                        mDB.SetData("@User_Id_PO_Limit", mintKeyId)
                        mDB.SetData("@Expense_Type_ID_PO_Limit", IntExType)
                        mDB.SetData("@Update_Id", IntUpdate)
                        mDB.SetData("@User_Id2", mintKeyId)
                        mDB.SetData("@Expense_Type_ID2", IntExType)
                        mDB.SetData("@Cost_Centre2", strCC)

                        ' When a real cost centre is added, the placeholder row for this type is
                        ' removed in the same batch, so [All] disappears once specific cost
                        ' centres exist. Two more values are bound for the two extra question
                        ' marks.
                        If mintKeyId2 > 0 Then
                            strSQL &= "; DELETE FROM FENNOFEN.BUYER_EXPENSE_TYPE_CC Where User_Id=? And Expense_Type_Id=? And Cost_Centre='     '"
                            mDB.SetData("@User_Id3", mintKeyId)
                            mDB.SetData("@Expense_Type_ID3", IntExType)
                        End If
                        mDB.UpdateSQL(strSQL)
                    End If
                Next

            End With ' fgListBox
            ' IntUpdate is set only inside the loop, so with no selected rows nothing is committed
            ' and the function returns False.
            If IntUpdate > 0 Then
                iStep = 5
                mDB.Commit() ' Successfully commited database changes
                Add_ET_CC = True

            Else
                mDB.Rollback()
            End If

        Catch ex As Exception
            ' On failure, everything written in this call is rolled back, and the keys, cost
            ' centre, row and step are attached to the error for the message.
            mDB.Rollback() ' Rollback databse transaction
            '''''''''''''''''''''''''''''''''''''''''''''''
            ''''''''''' Add into the error object '''''''''
            '''''''''''''''''''''''''''''''''''''''''''''''
            If mintKeyId > 0 Then ex.Data.Add("TJ_Id", mintKeyId)
            If mintKeyId2 > 0 Then ex.Data.Add("TJ_ET", mintKeyId2)
            If strCC.Length > 0 Then ex.Data.Add("TJ_CC", strCC.Trim)
            If iRow > 0 Then ex.Data.Add("TJ_Row", iRow)
            If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
            mDB?.SetExData(ex)
            MsgBoxTJ(LGS("msgFailSave", "Unable to save data") _
                     , , , Title, , , ex)

        End Try
        Application.DoEvents()

    End Function

    ''' <summary>
    ''' Removes cost centre permissions for the buyer in mintKeyId and the expense type in
    ''' mintKeyId2 in one transaction, with an update log entry. With no KeyCC, every row for the
    ''' type is deleted. With KeyCC and iCount above 1, that row is deleted; with iCount of 1 or
    ''' less, the row is kept with its cost centre set to the placeholder. Returns True after a
    ''' commit.
    ''' </summary>
    Private Function Delete_ET_CC(Optional ByVal KeyCC As String = "", Optional ByVal iCount As Integer = 0) As Boolean
        Dim iStep As Integer = 0
        Dim iRow As Integer = 0
        Dim IntExType As Integer = 0, strUpdate As String = "", strSQL As String = ""
        mDB = New clsFennofenDBHandler()

        Try
            iStep = 1
            mDB.Begin() 'Start DB Transaction

            iStep = 2
            IntExType = mintKeyId2
            If KeyCC.Length > 0 Then
                strUpdate = "ET" & IntExType.ToString() & " CC" & KeyCC
            Else
                ' When the whole type is removed, the log text is the bare type id.
                strUpdate = IntExType.ToString()
            End If

            mDB.GetUpdateId("BUYER_EXPENSE_TYPE_CC", UpdateLogTypes.ultDeleted, mintKeyId, strUpdate)
            If KeyCC.Length > 0 Then
                If iCount > 1 Then
                    iStep = 3
                    strSQL = "Delete From FENNOFEN.BUYER_EXPENSE_TYPE_CC Where User_ID = ? And Expense_Type_ID = ? And Cost_Centre = ?"
                Else
                    iStep = 4
                    strSQL = "Update FENNOFEN.BUYER_EXPENSE_TYPE_CC Set Cost_Centre = '     ' Where User_ID = ? And Expense_Type_ID = ? And Cost_Centre = ?"
                End If
            Else
                iStep = 5
                strSQL = "Delete From FENNOFEN.BUYER_EXPENSE_TYPE_CC Where User_ID = ? And Expense_Type_ID = ?"
            End If

            mDB.ResetData()
            mDB.SetData("@User_Id", mintKeyId)
            mDB.SetData("@Expense_Type_ID", IntExType)
            ' The cost centre is bound only when the statement has a third question mark, so the
            ' bound values always match the markers.
            If KeyCC.Length > 0 Then mDB.SetData("@Cost_Centre", KeyCC)

            mDB.UpdateSQL(strSQL)

            iStep = 6
            mDB.Commit() ' Successfully commited database changes
            Delete_ET_CC = True

        Catch ex As Exception
            mDB.Rollback() ' Rollback databse transaction
            '''''''''''''''''''''''''''''''''''''''''''''''
            ''''''''''' Add into the error object '''''''''
            '''''''''''''''''''''''''''''''''''''''''''''''
            If mintKeyId > 0 Then ex.Data.Add("TJ_Id", mintKeyId)
            If mintKeyId2 > 0 Then ex.Data.Add("TJ_ET", mintKeyId2)
            If KeyCC.Length > 0 Then ex.Data.Add("TJ_CC", KeyCC.Trim)
            If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
            mDB?.SetExData(ex)
            MsgBoxTJ(LGS("msgFailSave", "Unable to save data") _
                     , , , Title, , , ex)

        End Try
        Application.DoEvents()

    End Function


#End Region

#Region " Pop up event results "
    ''' <summary>
    ''' The details form saved a buyer; the grid is reloaded with that buyer selected.
    ''' </summary>
    Private Sub mfEditPopup_SaveSuccessful(Id As Integer) Handles mfEditPopup.SaveSuccessful

        Call RefreshData(Id)

    End Sub

    ''' <summary>
    ''' Handles every picker result. A numeric Id is the user chosen from the buyer list, who then
    ''' opens in the details form as a new buyer. Otherwise Id is a flag, and when it is True the
    ''' selected list rows are written by Add_ET_CC and the matching grid is reloaded.
    ''' </summary>
    Private Sub mfAddPopup_SaveSuccessful(ByVal Id As Object, ByVal List As frmFennofenPopupLists.ListTypes) Handles mfAddPopup.SaveSuccessful

        If IsNumber(Id) Then
            mfEditPopup = New frmFennofenBuyerDetails
            mfEditPopup.Updated(ContactFormOpenMode.cfomAdd, Id)
            DirectCast(Me.ParentForm, frmFMAFennofen).ShowPopup(mfEditPopup)

        Else
            If CBool(Id) Then

                If List = frmFennofenPopupLists.ListTypes.ltBuyerExpenseTypes Then
                    ' Forces Add_ET_CC into expense type mode; a type still selected in fgData2
                    ' would otherwise make it add the picked types as cost centres.
                    mintKeyId2 = 0

                End If
                If Add_ET_CC(mfAddPopup.ListBox) Then
                    If List = frmFennofenPopupLists.ListTypes.ltBuyerExpenseTypes Then
                        RefreshData_ExpenseTypes()
                    ElseIf List = frmFennofenPopupLists.ListTypes.ltBuyerCostCentres Then
                        RefreshData_CostCentres()
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' The expense type form saved; the types are reloaded with the saved one selected.
    ''' </summary>
    Private Sub mfEditExpenseTypePopup_SaveSuccessful(Id As Integer) Handles mfEditExpenseTypePopup.SaveSuccessful

        Call RefreshData_ExpenseTypes(Id)

    End Sub

#End Region



End Class
