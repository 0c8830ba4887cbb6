Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

''' <summary>
''' Lists the active users of the current company in a read-only grid and lets the user add, edit,
''' view or deactivate them, or set a password. RefreshData queries through mDB, binds the resulting
''' DataView to fgData, relabels the headers, reapplies the sort and selects a row by id. Selecting
''' that row raises RowColChange, which sets which buttons are enabled for it. Add and edit open
''' frmFennofenUserDetails through the parent frmFMAFennofen, and its SaveSuccessful event calls
''' RefreshData with the saved id. Deletion and password changes each run in their own transaction
''' on a new clsFennofenDBHandler, and IsEnquiry decides which buttons are shown at all.
''' </summary>
Public Class ucFennofenUsers

    Public Event AcceptButton(ByVal btn As Button)
    Public Event CancelButton(ByVal btn As Button)
    ''' <summary>
    ''' HeaderChange carries the header text with the row count; StatusChange carries a progress
    ''' message, and an empty string once the work is done.
    ''' </summary>
    Public Event HeaderChange(ByVal Text As String)
    Public Event StatusChange(ByVal Text As String)

    ''' <summary>
    ''' Field names in the bound view: the hidden key used for lookups and the linked main-system
    ''' login; they must match the SELECT list in RefreshData.
    ''' </summary>
    Private Const mColName_Id As String = "USER_ID"
    Private Const mColName_ZENVIVIA As String = "ZENVIVIA_USER_ID"

    ''' <summary>
    ''' Header-click sort state: the column index (-1 for none) and its direction, applied ahead of
    ''' mstrSort in SortData. mstrSort is the base sort, defaulted to FENNOFEN_USER ascending on first
    ''' load.
    ''' </summary>
    Private miSortColumn As Integer = -1
    Private miSortDirection As SortFlags = SortFlags.Descending
    Private mstrSort As String = ""

    ''' <summary>
    ''' Replaced by a new handler in Initialised, DeleteData and UpdatePassword, so RefreshData uses
    ''' whichever handler was created last.
    ''' </summary>
    Private mDB As clsFennofenDBHandler

    ''' <summary>
    ''' Declared WithEvents so each popup's SaveSuccessful reaches the handlers at the end of the
    ''' class; each click assigns a new instance, and the event wiring moves to that instance.
    ''' </summary>
    Private WithEvents mfAddEditPopup As New frmFennofenUserDetails
    Private WithEvents mfAddEditPasswordPopup As New frmFennofenUserPassword

#Region " Properties "

    ''' <summary>
    ''' Company number of the logged-in main-system user; it is the filter for the user query.
    ''' </summary>
    Friend ReadOnly Property ZENVIVIACompany As String
        Get
            Return gApp.CurrentFMAUser.Company.Number
        End Get
    End Property

    ''' <summary>
    ''' Caption for every message box here; once Initialised sets AccessibleDescription to the
    ''' translated 'Users', it reads ZENVIVIA-Fennofen [Users].
    ''' </summary>
    Friend ReadOnly Property Title As String
        Get
            Return "ZENVIVIA-Fennofen" & " [" & Me.AccessibleDescription & "]"
        End Get
    End Property

    ''' <summary>
    ''' True for the enquiry user type, or for any user without the users-edit right. It is
    ''' evaluated on every read, so layout and button logic follow the current FennofenUser.
    ''' </summary>
    Friend ReadOnly Property IsEnquiry As Boolean
        Get
            'For every case when isEnquiry
            Return (FennofenUser.UserType = clsFennofenUser.FENNOFENUserType.utEnquiry) OrElse (Not (FennofenUser.UserCanMaintain(clsFennofenUser.UserMaintenance.umUsers_Edit)))
        End Get
    End Property
#End Region

    Private Sub Me_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize

        ' Any layout error is skipped so that resizing carries on.
        On Error Resume Next

        With pnlData
            ' The grid keeps its left margin on both sides and its top margin above the button
            ' panel; e.g. with a 1052-wide panel and Left 10 the width becomes 1032, and with the
            ' buttons at Top 550 the height becomes 530.
            fgData.Width = .Width - (fgData.Left * 2)
            fgData.Height = pnlButtons.Top - (fgData.Top * 2)
        End With

        With pnlButtons
            ' Buttons are placed leftwards from the right edge with 10-pixel gaps: with a
            ' 1052-wide panel and 90-wide buttons, Delete sits at 952, Edit at 852 and Add at 752.
            btnDelete.Left = .Width - btnDelete.Width - 10

            btnEdit.Left = btnDelete.Left - btnEdit.Width - 10

            btnAdd.Left = btnEdit.Left - btnAdd.Width - 10

            ' In enquiry mode Add and Delete are hidden, so View moves into Delete's position at
            ' the right edge.
            If IsEnquiry Then
                btnEdit.Left = btnDelete.Left
            End If
        End With

    End Sub

    ''' <summary>
    ''' Sets up the control and loads the grid, returning True only if RefreshData succeeds.
    ''' HeaderText is ByRef, so the caller receives the translated title, with an enquiry suffix
    ''' when the user can only view.
    ''' </summary>
    Friend Function Initialised(Optional ByRef HeaderText As String = "", Optional ByVal AccountType As String = "", Optional ByVal MenuNo As String = "000", Optional ByVal Switch As String = "") As Boolean

        Try
            SetBackColour(Me, Nothing)

            ' The handler must exist before RefreshData runs its query.
            mDB = New clsFennofenDBHandler

            Me.AccessibleDescription = LGS("fennofenUsers", "Users")
            HeaderText = Me.AccessibleDescription

            ' Enquiry users see only the View button. Otherwise Add and Delete appear only with
            ' the add/remove right, while Edit and Password are always shown.
            If IsEnquiry Then
                HeaderText &= " - " & LGS("litEnquiry", "Enquiry")

                btnAdd.Visible = False
                btnDelete.Visible = False
                btnPassword.Visible = False

                btnEdit.Text = LGS("cmdView", "View")
            Else
                btnAdd.Visible = FennofenUser.UserCanMaintain(clsFennofenUser.UserMaintenance.umUsers_AddRemove)
                btnDelete.Visible = FennofenUser.UserCanMaintain(clsFennofenUser.UserMaintenance.umUsers_AddRemove)

                btnAdd.Text = LGS("cmdAdd", "Add")
                btnEdit.Text = LGS("cmdEdit", "Edit")
                btnDelete.Text = LGS("cmdDelete", "Delete")
                btnPassword.Text = LGS("litPassword", "Password")

            End If

            ' Called directly so that the enquiry button shift applies before any Resize event
            ' fires.
            Me_Resize(Me, Nothing)

            ' A failed RefreshData has already shown its own message, so this just falls through
            ' to return False.
            If RefreshData() Then
                RaiseEvent StatusChange("")

                Return True
            End If

        Catch ex As Exception
            MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0L, "", ex, CType(-1, MessageBoxDefaultButton))
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Reloads the company's active users and rebinds the grid. A positive Id selects the row with
    ''' that USER_ID; with Id 0 the first data row is selected, if there is one. On error it shows a
    ''' message, adds the step and column key to the exception data, and returns False.
    ''' </summary>
    Friend Function RefreshData(Optional ByVal Id As Int32 = 0) As Boolean

        Dim blnResult As Boolean = False

        ' intStep and strCol record progress so the catch block can report where loading stopped.
        Dim intStep As Integer = 0

        Dim strQuery As String = ""

        Dim strCol As String = ""
        Dim rCell As CellRange = Nothing

        Dim dvwTemp As DataView
        Try

            Me.Cursor = Cursors.WaitCursor

            RaiseEvent StatusChange(LGS("litPleaseWait", "Please wait..."))

            intStep = 1

            ' The two ? placeholders take the two SetData values below in the same order. The LEFT
            ' JOIN keeps users who have no based-at address, with ADDRESS_NAME null.
            strQuery = "SELECT PU.USER_ID, PU.FENNOFEN_USER, PU.FULL_NAME, PU.ZENVIVIA_USER_ID, AD.ADDRESS_NAME, PU.PHONE, PU.PHONE_EXT, PU.MOBILE, PU.EMAIL " & _
                    "FROM FENNOFEN.USERS PU " & _
                    "LEFT JOIN FENNOFEN.ADDRESSES AD " & _
                    "ON PU.Based_At_Address_ID = AD.ADDRESS_ID " & _
                    "WHERE PU.Company = ? " & _
                    "AND PU.Status = ?"

            mDB.ResetData()
            mDB.SetData("@Company", ZENVIVIACompany)
            mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)

            intStep = 2

            dvwTemp = mDB.GetView(strQuery, False)

            With fgData
                intStep = 3
                ' RowColChange exits while Redraw is False, so button states are not recalculated
                ' while the grid is being bound and styled.
                .Redraw = False
                .DataSource = dvwTemp
                Application.DoEvents()

                intStep = 4
                ' The base sort is set only when empty, so it survives refreshes until F5 clears
                ' it; SortData then reapplies any header sort to the new view.
                If mstrSort.Length = 0 Then mstrSort = "FENNOFEN_USER Asc"

                SortData()

                intStep = 5
                strCol = mColName_Id
                ' The key column stays in the view for lookups but is hidden from the user.
                .Cols(strCol).Visible = False

                strCol = "FENNOFEN_USER"
                ' Header captions are in row 0. Each column is found by field name, so a column
                ' missing from the query makes .Cols(strCol) fail, and strCol is then added to the
                ' exception data.
                rCell = .GetCellRange(0, .Cols(strCol).Index, 0, .Cols(strCol).Index)
                rCell.Data = LGS("fennofenUserFennofen", "Fennofen User")

                strCol = "FULL_NAME"
                rCell = .GetCellRange(0, .Cols(strCol).Index, 0, .Cols(strCol).Index)
                rCell.Data = LGS("fennofenName", "Name")

                strCol = mColName_ZENVIVIA
                rCell = .GetCellRange(0, .Cols(strCol).Index, 0, .Cols(strCol).Index)
                ' Spaces become line breaks so the header wraps, e.g. 'ZENVIVIA User' shows on two
                ' lines.
                rCell.Data = (LGS("fennofenUserZENVIVIA", "ZENVIVIA User")).Replace(" ", vbCrLf)

                strCol = "ADDRESS_NAME"
                rCell = .GetCellRange(0, .Cols(strCol).Index, 0, .Cols(strCol).Index)
                rCell.Data = LGS("fennofenLocation", "Location")

                strCol = "PHONE"
                rCell = .GetCellRange(0, .Cols(strCol).Index, 0, .Cols(strCol).Index)
                rCell.Data = LGS("fennofenPhone", "Phone")

                strCol = "PHONE_EXT"
                rCell = .GetCellRange(0, .Cols(strCol).Index, 0, .Cols(strCol).Index)
                rCell.Data = LGS("fennofenExtension", "Extension")

                strCol = "MOBILE"
                rCell = .GetCellRange(0, .Cols(strCol).Index, 0, .Cols(strCol).Index)
                rCell.Data = LGS("fennofenMobile", "Mobile")

                strCol = "EMAIL"
                rCell = .GetCellRange(0, .Cols(strCol).Index, 0, .Cols(strCol).Index)
                rCell.Data = LGS("fennofenEmail", "Email")

                strCol = ""

                intStep = 6
                ' Gives the frozen columns of every second data row, starting at the second data
                ' row, the alternate-row back colour so they match the banding. With no frozen
                ' columns the inner loop does nothing.
                Dim sStyle As CellStyle = .Styles.Add("altFrozen")
                sStyle.BackColor = .Styles.Alternate.BackColor
                Dim iRow As Integer
                Dim iCol As Integer
                For iRow = .Rows.Fixed + 1 To .Rows.Count - 1 Step 2
                    For iCol = 0 To .Cols.Frozen - 1
                        .SetCellStyle(iRow, iCol, sStyle)
                    Next
                Next

                intStep = 7
                .AutoSizeRows()
                .AutoSizeCols()
                ' Clears the selection so the id search or first-row selection below starts from
                ' no selected row.
                .Row = -1
                .Col = -1
                .Redraw = True

                intStep = 8
                ' Shows the number of rows returned, e.g. 'Users (12)' for twelve active users.
                RaiseEvent HeaderChange(AccessibleDescription & " (" & dvwTemp.ToTable.Rows.Count & ")")

                Application.DoEvents()

                .Visible = True

                ' The buttons start disabled; setting .Row below raises RowColChange, which
                ' re-enables them for that row now that Redraw is True.
                If Not IsEnquiry Then
                    'Only editing user here
                    btnEdit.Enabled = False
                    btnDelete.Enabled = False
                    btnPassword.Enabled = False
                End If

                ' Linear search for the requested id; if no row matches, nothing is selected and
                ' the buttons stay disabled.
                If Id > 0 Then
                    intStep = 9
                    For lngRow As Integer = .Rows.Fixed To .Rows.Count - 1
                        If Id = .Rows(lngRow).Item(mColName_Id) Then
                            .ShowCell(lngRow, .Col)
                            .Row = lngRow
                            Exit For
                        End If
                    Next
                Else
                    intStep = 10
                    If dvwTemp.ToTable.Rows.Count > 0 Then
                        'select the first row
                        .Row = .Rows.Fixed
                        .Col = 0
                    End If
                End If

            End With

            blnResult = True

        Catch ex As Exception
            If intStep > 0 Then ex.Data.Add("TJ_Step", intStep)
            If strCol.Length > 0 Then ex.Data.Add("TJ_ColKey", strCol)

            MsgBoxTJ(LGS("msgErrorSearching", "An error occurred whilst searching."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0L, "", ex, CType(-1, MessageBoxDefaultButton))
        End Try

        ' Runs after success and after failure, so the wait cursor and status text are always
        ' cleared.
        Me.Cursor = Cursors.Default
        RaiseEvent StatusChange("")

        Return blnResult

    End Function

    ''' <summary>
    ''' Builds the view's sort expression from the clicked header column first and then mstrSort;
    ''' e.g. clicking FULL_NAME ascending gives 'FULL_NAME ASC, FENNOFEN_USER Asc', and with no header
    ''' column only mstrSort is used. DataSource must be a DataView for the cast to succeed.
    ''' </summary>
    Private Sub SortData()

        Dim strSort As String = ""
        With fgData
            If miSortColumn > -1 Then
                strSort = .Cols(miSortColumn).Name

                If miSortDirection = SortFlags.Ascending Then
                    strSort &= " ASC, "
                Else
                    strSort &= " DESC, "
                End If
            End If

            strSort &= mstrSort

            CType(.DataSource, DataView).Sort = strSort
        End With

    End Sub

    ''' <summary>
    ''' Sorts the bound view in place of the grid's own sort, and marks the event handled so the
    ''' grid does not sort the rows a second time.
    ''' </summary>
    Private Sub fgData_BeforeSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles fgData.BeforeSort
        miSortColumn = e.Col
        miSortDirection = e.Order

        SortData()

        e.Handled = True
    End Sub

    ''' <summary>
    ''' Recalculates the button states for the row that is current after the reorder.
    ''' </summary>
    Private Sub fgData_AfterSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles fgData.AfterSort
        fgData_RowColChange(fgData, Nothing)

    End Sub

    ''' <summary>
    ''' For a data row: Edit is enabled; Delete only with the add/remove right and never on the
    ''' logged-in user's own row; Password only when ZENVIVIA_USER_ID is null. With a fixed row or
    ''' nothing selected all three are disabled, and in enquiry mode they are left as they are.
    ''' </summary>
    Private Sub fgData_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgData.RowColChange
        Try
            With fgData
                If Not (.Redraw) Then Exit Sub

                If .Row >= .Rows.Fixed Then
                    If Not IsEnquiry Then
                        btnEdit.Enabled = True

                        If .Rows(.Row)(mColName_Id) = FennofenUser.Id Then
                            btnDelete.Enabled = False
                        Else
                            btnDelete.Enabled = FennofenUser.UserCanMaintain(clsFennofenUser.UserMaintenance.umUsers_AddRemove)
                        End If

                        If .Rows(.Row)(mColName_ZENVIVIA) Is System.DBNull.Value Then
                            btnPassword.Enabled = True
                        Else
                            btnPassword.Enabled = False
                        End If
                    End If
                Else
                    If Not IsEnquiry Then
                        btnEdit.Enabled = False
                        btnDelete.Enabled = False
                        btnPassword.Enabled = False
                    End If
                End If
            End With

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0L, "", ex, CType(-1, MessageBoxDefaultButton))
        End Try
    End Sub

    ''' <summary>
    ''' Double-click acts as Edit/View only when that button is visible and enabled, so the same
    ''' rules apply.
    ''' </summary>
    Private Sub fgData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgData.DoubleClick
        If btnEdit.Visible AndAlso btnEdit.Enabled Then
            btnEdit_Click(Me, Nothing)
        End If
    End Sub

    Private Sub fgData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fgData.KeyDown
        ' Delete goes through the same checks as the button. F5 drops both the header sort and the
        ' base sort, so the reload sorts by FENNOFEN_USER ascending and selects the first row.
        If e.KeyCode = Keys.Delete Then
            If btnDelete.Visible AndAlso btnDelete.Enabled Then
                btnDelete_Click(Me, Nothing)
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            miSortDirection = SortFlags.Descending
            miSortColumn = -1
            mstrSort = ""

            RefreshData()
        End If

    End Sub

    ''' <summary>
    ''' A new details popup opens in add mode with id 0; the grid is refreshed when it raises
    ''' SaveSuccessful. The cast requires the parent form to be frmFMAFennofen.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            mfAddEditPopup = New frmFennofenUserDetails
            mfAddEditPopup.Updated(ContactFormOpenMode.cfomAdd, 0)

            CType(Me.ParentForm, frmFMAFennofen).ShowPopup(mfAddEditPopup)

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0L, "", ex, CType(-1, MessageBoxDefaultButton))
        End Try
    End Sub

    ''' <summary>
    ''' Opens the selected user's USER_ID in enquiry mode for view-only users and in edit mode
    ''' otherwise.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try
            With fgData
                If .Row < .Rows.Fixed Then Exit Sub

                Dim eMode As ContactFormOpenMode = ContactFormOpenMode.cfomEdit

                If IsEnquiry Then
                    eMode = ContactFormOpenMode.cfomEnquiry
                End If

                mfAddEditPopup = New frmFennofenUserDetails
                mfAddEditPopup.Updated(eMode, .Rows(.Row).Item(mColName_Id))

                CType(Me.ParentForm, frmFMAFennofen).ShowPopup(mfAddEditPopup)

            End With

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0L, "", ex, CType(-1, MessageBoxDefaultButton))
        End Try
    End Sub

    ''' <summary>
    ''' Deactivates the selected user once clsFennofenUser.ValidDelete passes and the Yes/No prompt is
    ''' confirmed, then reloads and selects a neighbouring row.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Dim lngId As Integer = 0

        Try
            With fgData
                If .Row < .Rows.Fixed Then Exit Sub

                lngId = .Rows(.Row).Item(mColName_Id)

                Dim oFennofenUser As New clsFennofenUser

                If Not oFennofenUser.ValidDelete(lngId, Title) Then Exit Sub

                If MsgBoxTJ(LGS("msgConfirmUserRemoval", "Are you sure you want to remove this user?"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Title, 0L, "", Nothing, CType(-1, MessageBoxDefaultButton)) = DialogResult.No Then Exit Sub

                ' Chooses the row to select after the reload: the next row, else the previous,
                ' else none. E.g. deleting the last of three data rows selects the one above it;
                ' the removed user drops out because only active users are loaded.
                If DeleteData(lngId) Then
                    If .Row < .Rows.Count - 1 Then
                        lngId = .Rows(.Row + 1).Item(mColName_Id)
                    ElseIf .Row > .Rows.Fixed Then
                        lngId = .Rows(.Row - 1).Item(mColName_Id)
                    Else
                        lngId = 0
                    End If

                    RefreshData(lngId)
                End If

            End With

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0L, "", ex, CType(-1, MessageBoxDefaultButton))
        End Try
    End Sub

    ''' <summary>
    ''' Marks the user inactive and renames them in one transaction together with the update-log
    ''' entry, so the log id and the row change commit or roll back together.
    ''' </summary>
    Private Function DeleteData(ByVal Id As Int32) As Boolean

        Dim blnResult As Boolean = False
        Dim intStep As Integer = 0
        Dim intUpdateId As Integer = 0

        mDB = New clsFennofenDBHandler

        Try
            intStep = 1
            mDB.Begin()

            intStep = 2
            intUpdateId = mDB.GetUpdateId("USERS", UpdateLogTypes.ultDeleted, Id, "")

            intStep = 3
            ' Keeps at most the first 48 characters of the name and appends ' ~' plus the current
            ' date as yyyy-MM-dd, so the result is at most 48 + 2 + 10 = 60 characters.
            Dim sSQL As String = "Update FENNOFEN.USERS Set FENNOFEN_USER = CONCAT(LEFT([FENNOFEN_USER], 48), ' ~', FORMAT(GetDate(), 'yyyy-MM-dd')), Status = ?, Update_Id = ? Where User_Id = ?"

            mDB.ResetData()
            mDB.SetData("@Status", FennofenStatuses.stFENNOFENInactive)
            mDB.SetData("@Update_Id", intUpdateId)
            mDB.SetData("@User_ID", Id)

            mDB.UpdateSQL(sSQL)

            intStep = 4
            mDB.Commit()

            blnResult = True

        Catch ex As Exception
            ' Any failure after Begin rolls back; the id, step and handler details are added to
            ' the exception data before the message is shown.
            mDB.Rollback()

            If Id > 0 Then
                ex.Data.Add("TJ_Id", Id)
            End If

            If intStep > 0 Then
                ex.Data.Add("TJ_Step", intStep)
            End If

            If mDB IsNot Nothing Then
                mDB.SetExData(ex, "TJ", "")
            End If

            MsgBoxTJ(LGS("msgFailSave", "Unable to save data"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0L, "", ex, CType(-1, MessageBoxDefaultButton))

        End Try

        Application.DoEvents()

        Return blnResult

    End Function

    ''' <summary>
    ''' Opens the password popup; the new password is saved by UpdatePassword when the popup raises
    ''' SaveSuccessful.
    ''' </summary>
    Private Sub btnPassword_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPassword.Click

        Try
            With fgData
                If .Row < .Rows.Fixed Then Exit Sub

                mfAddEditPasswordPopup = New frmFennofenUserPassword
                mfAddEditPasswordPopup.Initialised()

                CType(Me.ParentForm, frmFMAFennofen).ShowPopup(mfAddEditPasswordPopup)

            End With

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0L, "", ex, CType(-1, MessageBoxDefaultButton))
        End Try
    End Sub

    ''' <summary>
    ''' Stores the new password with a modified log entry tagged 'PW', in one transaction; on
    ''' failure it rolls back, shows a message and returns False.
    ''' </summary>
    Private Function UpdatePassword(ByVal Id As Int32, ByVal Password As String) As Boolean

        Dim blnResult As Boolean = False
        Dim intStep As Integer = 0
        Dim intUpdateId As Integer = 0

        mDB = New clsFennofenDBHandler

        Try
            intStep = 1
            mDB.Begin()

            intStep = 2
            intUpdateId = mDB.GetUpdateId("USERS", UpdateLogTypes.ultModified, Id, "PW")

            intStep = 3
            ' The plain text is replaced by the Fennofen_Encryption result before it is bound, so only
            ' that value is written to the database.
            Password = Fennofen_Encryption(Password)

            intStep = 4
            Dim sSQL As String = "Update FENNOFEN.USERS Set Fennofen_Password = ?, Update_Id = ? Where User_Id = ?"

            mDB.ResetData()
            mDB.SetData("@Fennofen_Password", Password)
            mDB.SetData("@Update_Id", intUpdateId)
            mDB.SetData("@User_ID", Id)

            mDB.UpdateSQL(sSQL)

            intStep = 5
            mDB.Commit()

            blnResult = True

        Catch ex As Exception
            mDB.Rollback()

            If Id > 0 Then
                ex.Data.Add("TJ_Id", Id)
            End If

            If intStep > 0 Then
                ex.Data.Add("TJ_Step", intStep)
            End If

            If mDB IsNot Nothing Then
                mDB.SetExData(ex, "TJ", "")
            End If

            MsgBoxTJ(LGS("msgFailSave", "Unable to save data"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0L, "", ex, CType(-1, MessageBoxDefaultButton))

        End Try

        Application.DoEvents()

        Return blnResult

    End Function

    ''' <summary>
    ''' Reloads the grid and selects the added or edited user by id.
    ''' </summary>
    Private Sub mfAddEditPopup_SaveSuccessful(ByVal Id As Integer) Handles mfAddEditPopup.SaveSuccessful
        RefreshData(Id)
    End Sub

    ''' <summary>
    ''' An empty password is ignored. The user id comes from the grid's current row when the event
    ''' arrives.
    ''' </summary>
    Private Sub mfAddEditPasswordPopup_SaveSuccessful(ByVal Pwd As String) Handles mfAddEditPasswordPopup.SaveSuccessful

        If Pwd.Length > 0 Then
            With fgData
                UpdatePassword(.Rows(.Row).Item(mColName_Id), Pwd)
            End With
        End If

    End Sub

End Class
