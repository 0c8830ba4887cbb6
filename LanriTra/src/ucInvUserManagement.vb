' Maintains the company's invoice users and approvers: a grid of active user records, plus an edit
' panel holding an FMA User code, an FMA Approver code, an approver password and a view-all flag.
' Initialise loads both code lookups before the grid, because RefreshEditDetail reads display
' names from those combos whenever the selected grid row changes. Add and Edit set smMode and
' unlock the panel; Save runs ValidUser and then SaveUser, and reloads the grid on the saved id.
' smMode decides between insert and update and which checks apply. Two flags keep the event
' handlers from reacting while the grid loads or the panel is being filled.
Imports System.Text
Imports C1.Win.C1List
Imports C1.Win.C1FlexGrid
Imports System.Security.Cryptography

Public Class ucInvUserManagement

    ''' <summary>
    ''' Raised only by the Close button; the hosting form decides what closing means.
    ''' </summary>
    Public Event FinishClose()

    ''' <summary>
    ''' smAdd makes SaveUser insert, smEdit makes it update the selected grid row, and smView is the
    ''' idle state with the panel locked.
    ''' </summary>
    Public Enum ScreenMode As Integer
        smAdd = 1
        smEdit = 2
        smView = 3
    End Enum

    ''' <summary>
    ''' Values written to and filtered on the STATUS column; removal sets sInactive instead of
    ''' deleting the row.
    ''' </summary>
    Public Enum UserStatus As Integer
        sInactive = 0
        sActive = 1
    End Enum

    ''' <summary>
    ''' Stored in VIEW_MODE; PopulateUsers turns 10 into VIEW_ALL = 1 and anything else, including
    ''' NULL, into 0, and chbxViewAll maps back to these two values on save.
    ''' </summary>
    Public Enum ViewMode As Integer
        sMyInvoices = 0
        sAllInvoices = 10
    End Enum


    ''' <summary>
    ''' True while PopulateUsers rebinds the grid, so RowColChange events raised by the binding do
    ''' not run RefreshEditDetail against a half-built grid.
    ''' </summary>
    Private mblnGridLoading As Boolean
    ''' <summary>
    ''' True while RefreshEditDetail copies a row into the combos, so the SelectedValueChanged
    ''' handlers leave the name labels alone.
    ''' </summary>
    Private mblnEditDetailRefresh As Boolean

    ''' <summary>
    ''' Current screen state; ValidUser, UserAlreadyExists and SaveUser all branch on it.
    ''' </summary>
    Private smMode As ucInvUserManagement.ScreenMode
    Private mblnSaving As Boolean = False

    ''' <summary>
    ''' Exposed read-only to the rest of the assembly through RegistryKey.
    ''' </summary>
    Private Const Registry_Key As String = "HKEY_CURRENT_USER\SOFTWARE\VELMENEX Systems\FMA Apps\Invoice Users and Approvers"

    Friend ReadOnly Property RegistryKey() As String
        Get
            Return Registry_Key
        End Get
    End Property

    ''' <summary>
    ''' Company code used in every query: the first three characters of the parent form's
    ''' AccessibleDescription, so that description must be at least three characters long when
    ''' present; without a parent form or description, it falls back to the company configured for
    ''' the PINVA function.
    ''' </summary>
    Friend ReadOnly Property FMACompany() As String
        Get
            If Me.ParentForm Is Nothing OrElse Me.ParentForm.AccessibleDescription Is Nothing Then
                Return FMAClient_Interface.GetFMACompanyForFMAFunction("PINVA")
            Else
                Return Me.ParentForm.AccessibleDescription.Substring(0, 3)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Rebinds the grid to the active users of the company, then selects the row whose USER_ID
    ''' equals SelectUserId. With the default 0 no row is expected to match, so the grid keeps
    ''' whatever row the binding left current.
    ''' </summary>
    Private Sub PopulateUsers(Optional ByVal SelectUserId As Integer = 0)
        Dim dvUsers As DataView
        Dim drUser As C1.Win.C1FlexGrid.Row

        ' Set before binding and cleared only after the columns are set up, so the row selection
        ' below does trigger RefreshEditDetail.
        mblnGridLoading = True

        ' All the following columns are included in the select because-
        '   - one of the orders by column...
        '   - a column used when editing records
        dvUsers = modDatabase.GetView("SELECT NAME" _
            & ", USER_ID, FMA_USER_ID, APPROVER_USER_ID" _
            & ", FMA_APPROVER_EMAIL" _
            & ", CAST(CASE WHEN ISNULL(VIEW_MODE, 0) = " & ViewMode.sAllInvoices & " THEN 1 ELSE 0 END AS BIT) VIEW_ALL" _
            & " FROM " & CreditorApprovalSchema() & ".FMA_AND_APPROVER_USERS U" _
            & " WHERE U.COMPANY = '" & FMACompany & "'" _
            & " AND STATUS = " & UserStatus.sActive _
            & " AND ISNULL(U.FMA_USER_ID, '') <> '___'" _
            & " ORDER BY U.NAME", False)

        ' Column names come from the SELECT aliases; USER_ID is hidden but still read for updates,
        ' removals and the existence check.
        With fgUsers
            .DataSource = dvUsers
            .Cols("USER_ID").Visible = False
            .Cols("FMA_USER_ID").Caption = LGS("litFMAUser", "FMA User")

            .Cols("APPROVER_USER_ID").Caption = LGS("litFMAApprover", "FMA Approver")
            .Cols("NAME").Caption = LGS("litName", "Name")
            .Cols("FMA_APPROVER_EMAIL").Caption = LGS("litEmail", "E-Mail")
            .Cols("VIEW_ALL").Caption = LGS("litSpecialFeatures", "Special Features")
            .Cols("VIEW_ALL").TextAlign = TextAlignEnum.CenterCenter

            mblnGridLoading = False

            ' The comparison is on the string form of the id, so SelectUserId 25 matches a cell
            ' holding "25"; if several rows matched, the last one would win.
            For Each drUser In .Rows
                If drUser("USER_ID") = SelectUserId.ToString Then
                    .Row = drUser.Index
                End If
            Next
            ' Called explicitly because, when no row change occurs, RowColChange does not fire and
            ' the panel would keep stale values.
            RefreshEditDetail()
            .AutoSizeCols()
        End With
    End Sub

    ''' <summary>
    ''' Loads approver codes for the company: characters 8–10 of PAR_DBKEY as the code and the first
    ''' 24 characters of PAR_DATA as the name, excluding code '000'.
    ''' </summary>
    Private Sub PopulateFMAApprovers()
        Dim dvApprovers As DataView

        dvApprovers = GetView("SELECT SUBSTRING(PAR_DBKEY,8,3) FMA_APPROVER_ID" _
            & ", SUBSTRING(PAR_DATA,1,24) FMA_APPROVER_NAME" _
            & " FROM FMAVIEW.PAR_TABLES PAR" _
            & " WHERE PAR_TABLE = '84'" _
            & " AND PAR_CO='" & FMACompany & "'" _
            & " AND SUBSTRING(PAR_DBKEY,8,3) <> '000'", False)

        ' The combo shows and returns the code, while FMA_APPROVER_NAME stays available as a
        ' column for the name label and the save.
        With cbFMAApprovers
            .DataSource = dvApprovers
            .DisplayMember = "FMA_APPROVER_ID"
            .ValueMember = "FMA_APPROVER_ID"
            .ColumnWidth = 50
            .Sort(0, SortDirEnum.Ascending)
            .ExtendRightColumn = True
            ' Clearing the selection leaves the combo empty until a grid row or the user picks a
            ' code.
            .SelectedValue = DBNull.Value
        End With
    End Sub

    ''' <summary>
    ''' Same shape as PopulateFMAApprovers, but reads the user codes from a different parameter
    ''' table and has no '000' exclusion.
    ''' </summary>
    Private Sub PopulateFMAUsers()
        Dim dvUsers As DataView

        dvUsers = GetView("SELECT SUBSTRING(PAR_DBKEY,8,3) FMA_USER_ID" _
            & ", SUBSTRING(PAR_DATA,1,24) FMA_USER_NAME" _
            & " FROM FMAVIEW.PAR_TABLES PAR" _
            & " WHERE PAR_TABLE = 'T4'" _
            & " AND PAR_CO='" & FMACompany & "'", False)

        With cbFMAUsers
            .DataSource = dvUsers
            .DisplayMember = "FMA_USER_ID"
            .ValueMember = "FMA_USER_ID"
            .ColumnWidth = 50
            .Sort(0, SortDirEnum.Ascending)
            .ExtendRightColumn = True
            .SelectedValue = DBNull.Value
        End With
    End Sub

    ''' <summary>
    ''' Must run before the control is used: lookups load first, so PopulateUsers can resolve names
    ''' from the combos when it selects a row.
    ''' </summary>
    Public Sub Initialise()
        smMode = ScreenMode.smView
        EditControls(False)
        PopulateFMAUsers()
        PopulateFMAApprovers()
        PopulateUsers()
    End Sub

    Private Sub fgUsers_DoubleClick(sender As Object, e As EventArgs) Handles fgUsers.DoubleClick
        With fgUsers
            ' MouseRow is above the fixed rows only when a data row was double-clicked; a
            ' double-click on the header does not enter edit mode.
            If .MouseRow > .Rows.Fixed - 1 Then
                SetEditMode()
            End If
        End With
    End Sub

    Private Sub fgUsers_RowColChange(sender As Object, e As EventArgs) Handles fgUsers.RowColChange
        RefreshEditDetail()
    End Sub

    ''' <summary>
    ''' Copies the selected grid row into the edit panel. Each combo gets the stored code as text,
    ''' and the label then takes the name from the combo row that text selected. The Edit and Remove
    ''' buttons depend only on whether any data rows exist.
    ''' </summary>
    Private Sub RefreshEditDetail()
        If mblnGridLoading Then Exit Sub

        ' Guards the SelectedValueChanged handlers while the combo texts change below.
        mblnEditDetailRefresh = True
        btnEdit.Enabled = fgUsers.Rows.Count - fgUsers.Rows.Fixed > 0
        btnRemove.Enabled = btnEdit.Enabled

        With fgUsers
            ' Row 0 is the fixed header; it is current after Add, and then the panel is cleared
            ' instead.
            If .Rows.Count > 1 And .Row > 0 Then
                ' A NULL code becomes an empty string, which leaves the user label blank; a code
                ' that is not in the lookup would leave SelectedIndex unmatched when the name is
                ' read.
                cbFMAUsers.Text = .Rows(.Row)("FMA_USER_ID").ToString
                If cbFMAUsers.Text.Length > 0 Then
                    lblFMAUserName.Text = cbFMAUsers.Columns("FMA_USER_NAME").CellText(cbFMAUsers.SelectedIndex).Trim
                Else
                    lblFMAUserName.Text = ""
                End If
                cbFMAApprovers.Text = .Rows(.Row)("APPROVER_USER_ID").ToString
                If cbFMAApprovers.Text.Length > 0 Then
                    lblApproverUserName.Text = cbFMAApprovers.Columns("FMA_APPROVER_NAME").CellText(cbFMAApprovers.SelectedIndex).Trim
                Else
                    lblApproverUserName.Text = ""
                End If
                ' VIEW_ALL arrives as a bit, so its string form is "True" or "False", which CBool
                ' accepts.
                chbxViewAll.Checked = CBool(.Rows(.Row)("VIEW_ALL").ToString)

                If .Rows(.Row)("APPROVER_USER_ID").ToString.Length > 0 Then
                    pnlPassword.Visible = True
                Else
                    pnlPassword.Visible = False
                End If
                ' Password boxes always start empty; a stored password is never shown, and leaving
                ' it blank on edit keeps the stored hash, as SaveUser shows.
                txtPassword.Text = ""
                txtConfirmPassword.Text = ""
            Else
                cbFMAUsers.Text = ""
                lblFMAUserName.Text = ""
                cbFMAApprovers.Text = ""
                lblApproverUserName.Text = ""
                chbxViewAll.Checked = False
            End If
        End With
        mblnEditDetailRefresh = False
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        RaiseEvent FinishClose()
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        SetEditMode()
    End Sub

    ''' <summary>
    ''' Used by both the Edit button and a double-click, so both paths lock the grid in the same
    ''' way.
    ''' </summary>
    Private Sub SetEditMode()
        smMode = ScreenMode.smEdit
        EditControls(True)
    End Sub

    ''' <summary>
    ''' Toggles between browsing and editing: the panel and the grid are mutually exclusive, and
    ''' Enter and Escape are rebound to Save and Cancel while editing. Callers that pass False then
    ''' call RefreshEditDetail or PopulateUsers, which resets Edit and Remove for an empty grid.
    ''' </summary>
    Private Sub EditControls(ByVal Enable As Boolean)
        pnlEdit.Enabled = Enable
        fgUsers.Enabled = Not Enable
        btnAdd.Enabled = Not Enable
        btnEdit.Enabled = Not Enable
        btnClose.Enabled = Not Enable
        btnRemove.Enabled = Not Enable
        chbxViewAll.Enabled = Enable
        If Enable Then
            Me.ParentForm.AcceptButton = btnSave
            Me.ParentForm.CancelButton = btnCancel
        Else
            Me.ParentForm.AcceptButton = btnEdit
            Me.ParentForm.CancelButton = btnClose
            fgUsers.Focus()
        End If

        ' The password panel follows the approver text in both modes, the same rule
        ' cbFMAApprovers_TextChanged applies while the user types.
        If cbFMAApprovers.Text.Length > 0 Then
            pnlPassword.Visible = True
        Else
            pnlPassword.Visible = False
        End If

        If Enable Then
            cbFMAUsers.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Discards edits by re-reading the current row. After Add the current row is 0, so the first
    ''' data row is selected and its RowColChange does the refresh; with no data rows, the direct
    ''' call clears the panel.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        smMode = ScreenMode.smView
        EditControls(False)
        If fgUsers.Row = 0 And fgUsers.Rows.Count - fgUsers.Rows.Fixed > 0 Then
            fgUsers.Row = 1
        Else
            RefreshEditDetail()
        End If
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order, and the first failure shows a message, focuses the offending
    ''' field and returns False: at least one code present; no other active record holding either
    ''' code; each code found in its lookup; password rules; then link confirmations that the user
    ''' can cancel.
    ''' </summary>
    Private Function ValidUser() As Boolean
        Dim strOldRowFilter As String = ""
        Dim dvCodes As DataView

        ' Valid user: need at least one of FMA User or FMA Approver.
        If cbFMAApprovers.Text.Length = 0 And cbFMAUsers.Text.Length = 0 Then
            ' Both codes empty would save a record with no NAME, since SaveUser takes the name
            ' from one of the combos.
            MsgBoxTJ(LGS("msgFMAUserOrApproverRequired", "FMA User or FMA Approver is required."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            cbFMAUsers.Focus()
            Return False
        End If

        ' Proper validation for "FMA User" and "FMA Approver".
        If UserAlreadyExists(cbFMAUsers.Text, cbFMAApprovers.Text) Then
            ' Focus goes to the user code when one is typed, otherwise to the approver code.
            If cbFMAUsers.Text.Length > 0 Then
                cbFMAUsers.Focus()
            Else
                If cbFMAApprovers.Text.Length > 0 Then
                    cbFMAApprovers.Focus()
                Else
                    cbFMAUsers.Focus()
                End If
            End If
            MsgBoxTJ(LGS("msgAlreadyExists", "already exists.", , LGS("litUser", "User")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' Validates the typed code against the lookup by filtering the combo's own DataView in
        ' upper case, so "abc" is accepted when the lookup holds "ABC"; the filter is cleared and
        ' the typed text put back on both paths.
        If cbFMAUsers.Text.Length > 0 Then
            strOldRowFilter = cbFMAUsers.Text
            dvCodes = cbFMAUsers.DataSource
            ' Single quotes are doubled so a typed quote cannot end the filter literal.
            dvCodes.RowFilter = "FMA_USER_ID = '" & cbFMAUsers.Text.ToUpper.Replace("'", "''") & "'"
            If dvCodes.Count = 0 Then
                cbFMAUsers.Focus()
                dvCodes.RowFilter = ""
                cbFMAUsers.Text = strOldRowFilter
                MsgBoxTJ(LGS("msgFieldInvalid", "FMA User is invalid.", , LGS("litFMAUser", "FMA User")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            dvCodes.RowFilter = ""
            cbFMAUsers.Text = strOldRowFilter
        End If

        ' Same lookup check for the approver code against the approver combo's view.
        If cbFMAApprovers.Text.Length > 0 Then
            strOldRowFilter = cbFMAApprovers.Text
            dvCodes = cbFMAApprovers.DataSource
            dvCodes.RowFilter = "FMA_APPROVER_ID = '" & cbFMAApprovers.Text.ToUpper.Replace("'", "''") & "'"
            If dvCodes.Count = 0 Then
                cbFMAApprovers.Focus()
                dvCodes.RowFilter = ""
                cbFMAApprovers.Text = strOldRowFilter
                MsgBoxTJ(LGS("msgFieldInvalid", "FMA Approver is invalid.", , LGS("litFMAApprover", "FMA Approver")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            dvCodes.RowFilter = ""
            cbFMAApprovers.Text = strOldRowFilter
        End If

        ' Password must be supplied, if FMA Approver.
        If (smMode = ScreenMode.smAdd And cbFMAApprovers.Text.Length > 0) _
                Or (cbFMAApprovers.Text.Length > 0 _
                And fgUsers.Rows(fgUsers.Row)("APPROVER_USER_ID").ToString = "") _
                Or txtPassword.Text.Length > 0 _
                Then
            ' Password must be supplied
            If txtPassword.Text.Length = 0 Then
                ' The password is demanded when adding with an approver, when editing a record
                ' that had no approver and now gets one, or whenever any password text is typed.
                ' Editing an existing approver with both boxes blank skips this block, and the
                ' stored hash is kept.
                MsgBoxTJ(LGS("msgFieldReqd", "Password is required.", , LGS("litPassword", "Password")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtPassword.Focus()
                Return False
            End If

            ' Passwords must match
            If String.Compare(txtPassword.Text, txtConfirmPassword.Text) <> 0 Then
                MsgBoxTJ(LGS("msgPasswordNoMatch", "Passwords does not match."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtConfirmPassword.Focus()
                Return False
            End If
        End If

        ' Please confirm User Id is to be linked with Approver Id
        If smMode = ScreenMode.smAdd AndAlso cbFMAUsers.Text.Length > 0 _
                    AndAlso cbFMAApprovers.Text.Length > 0 _
                    AndAlso ((Not cbFMAUsers.Text.Trim = cbFMAApprovers.Text.Trim) Or _
                        (Not cbFMAUsers.Columns("FMA_USER_NAME").CellText(cbFMAUsers.SelectedIndex).Trim = _
                         cbFMAApprovers.Columns("FMA_APPROVER_NAME").CellText(cbFMAApprovers.SelectedIndex).Trim)) Then
            ' Asked only on add when both codes are given and either the codes differ or their
            ' looked-up names differ; identical code and name on both sides, for example user
            ' "ABC" and approver "ABC" with the same name, saves without asking.
            If MsgBoxTJ(LGS("msgPleaseConfirmUserLink", "Please confirm" & vbCrLf _
                            & LGS("litFMAUser", "FMA User", TextSuffixes.tsNone) & " " _
                            & cbFMAUsers.Text.Trim & " " _
                            & cbFMAUsers.Columns("FMA_USER_NAME").CellText(cbFMAUsers.SelectedIndex).Trim _
                            & vbCrLf & "is to be linked to" & vbCrLf _
                            & LGS("litFMAApprover", "FMA Approver", TextSuffixes.tsNone) & " " _
                            & cbFMAApprovers.Text.Trim & " " _
                            & cbFMAApprovers.Columns("FMA_APPROVER_NAME").CellText(cbFMAApprovers.SelectedIndex).Trim, _
                            , _
                            LGS("litFMAUser", "FMA User", TextSuffixes.tsNone) & " " _
                            & cbFMAUsers.Text.Trim & " " _
                            & cbFMAUsers.Columns("FMA_USER_NAME").CellText(cbFMAUsers.SelectedIndex).Trim, _
                            LGS("litFMAApprover", "FMA Approver", TextSuffixes.tsNone) & " " _
                            & cbFMAApprovers.Text.Trim & " " _
                            & cbFMAApprovers.Columns("FMA_APPROVER_NAME").CellText(cbFMAApprovers.SelectedIndex).Trim), _
                            MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel Then
                Return False
            End If
        End If

        ' On edit the stored NAME is compared with each chosen code's name; any mismatch means the
        ' record is being attached to a differently named entry, and the user must confirm.
        If smMode = ScreenMode.smEdit Then
            ' For editing linked user
            Dim strPleaseConfirmLink As String = ""

            With fgUsers
                ' Each mismatching side adds one line, so both lines appear when both names
                ' differ.
                If cbFMAUsers.Text.Length > 0 _
                    AndAlso Not fgUsers.Rows(fgUsers.Row)("NAME").ToString.Trim = cbFMAUsers.Columns("FMA_USER_NAME").CellText(cbFMAUsers.SelectedIndex).Trim Then
                    strPleaseConfirmLink = LGS("litFMAUser", "FMA User", TextSuffixes.tsNone) & " " _
                            & cbFMAUsers.Text.Trim & " " _
                            & cbFMAUsers.Columns("FMA_USER_NAME").CellText(cbFMAUsers.SelectedIndex).Trim
                End If

                If cbFMAApprovers.Text.Length > 0 _
                    AndAlso Not fgUsers.Rows(fgUsers.Row)("NAME").ToString.Trim = cbFMAApprovers.Columns("FMA_APPROVER_NAME").CellText(cbFMAApprovers.SelectedIndex).Trim Then
                    If strPleaseConfirmLink.Length > 0 Then
                        strPleaseConfirmLink = strPleaseConfirmLink & vbCrLf
                    End If
                    strPleaseConfirmLink = strPleaseConfirmLink & LGS("litFMAApprover", "FMA Approver", TextSuffixes.tsNone) & " " _
                            & cbFMAApprovers.Text.Trim & " " _
                            & cbFMAApprovers.Columns("FMA_APPROVER_NAME").CellText(cbFMAApprovers.SelectedIndex).Trim
                End If

                If strPleaseConfirmLink.Length > 0 Then
                    Dim strUserType As String = ""

                    ' Describes the record's current codes, for example "FMA User ABC / FMA
                    ' Approver XYZ", for the confirmation text.
                    If .Rows(.Row)("FMA_USER_ID").ToString.Length > 0 Then
                        strUserType = LGS("litFMAUser", "FMA User") & " " & .Rows(.Row)("FMA_USER_ID").ToString.Trim
                    End If
                    If .Rows(.Row)("APPROVER_USER_ID").ToString.Length > 0 Then
                        If strUserType.Length > 0 Then
                            strUserType = strUserType & " / "
                        End If
                        strUserType = strUserType & LGS("litFMAApprover", "FMA Approver") & " " & .Rows(.Row)("APPROVER_USER_ID").ToString.Trim
                    End If

                    If MsgBoxTJ(LGS("msgPleaseConfirmExistingUserLink", "Please confirm that existing User record for " & vbCrLf _
                                & .Rows(.Row)("NAME").ToString.Trim & " (" & strUserType & ")" _
                                & vbCrLf & "is to be linked to" & vbCrLf & strPleaseConfirmLink _
                                , , .Rows(.Row)("NAME").ToString.Trim & " (" & strUserType & ")", strPleaseConfirmLink), MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel Then
                        Return False
                    End If
                End If
            End With
        End If

        Return True
    End Function

    ''' <summary>
    ''' Counts active records in USERS for the company that already hold either code, after both
    ''' codes are uppercased. An empty code becomes SQL NULL, and under standard NULL comparison it
    ''' matches no row, so only the supplied codes are checked.
    ''' </summary>
    Private Function UserAlreadyExists(ByVal FMAUserId As String, ByVal ApproverId As String) As Boolean
        Dim dvCheck As DataView
        Dim strSQL As String

        If FMAUserId.Length = 0 Then
            FMAUserId = "NULL"
        Else
            FMAUserId = "'" & DBString(FMAUserId.ToUpper) & "'"
        End If
        If ApproverId.Length = 0 Then
            ApproverId = "NULL"
        Else
            ApproverId = "'" & DBString(ApproverId.ToUpper) & "'"
        End If

        ' The OR means a clash on either code alone is enough to block the save.
        strSQL = "SELECT COUNT(*) AS REC_COUNT FROM " & CreditorApprovalSchema() & ".USERS" _
            & " WHERE COMPANY = '" & FMACompany & "'" _
            & " AND (FMA_USER_ID = " & FMAUserId & " OR APPROVER_USER_ID = " & ApproverId & ")" _
            & " AND STATUS = " & UserStatus.sActive

        ' Without this exclusion, every edit would find the record being edited and be refused.
        If smMode = ScreenMode.smEdit Then
            ' The SQL in the edit case will be the same as for add
            ' EXCEPT that the User Id must not be equal to that of
            ' the record currently being edited. (Need to check
            ' this when moving through grid whilst in edit mode.
            strSQL &= " AND USER_ID <> " & fgUsers.Rows(fgUsers.Row)("USER_ID").ToString
        End If

        dvCheck = GetView(strSQL, False)
        ' COUNT(*) always returns exactly one row, so index 0 is always present.
        If dvCheck(0)("REC_COUNT") > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Writes the panel to USERS and returns the affected USER_ID through UserId. Returns False
    ''' after showing the error message, which keeps btnSave_Click in edit mode.
    ''' </summary>
    Private Function SaveUser(ByRef UserId As Integer) As Boolean
        Dim strSQL As String = ""
        Dim strFields As String = ""
        Dim strValues As String = ""

        Try
            ' Codes are stored uppercased and right-padded to three characters, for example "ab"
            ' becomes "AB ". NAME prefers the approver's looked-up name over the user's name.
            If smMode = ScreenMode.smAdd Then
                strFields = "COMPANY"
                strValues = "'" & FMACompany & "'"

                strFields &= ",FMA_USER_ID"
                If cbFMAUsers.Text.Length > 0 Then
                    strValues &= ",'" & DBString(cbFMAUsers.Text.ToUpper.PadRight(3)) & "'"
                Else
                    strValues &= ",NULL"
                End If

                strFields &= ",APPROVER_USER_ID"
                If cbFMAApprovers.Text.Length > 0 Then
                    strValues &= ",'" & DBString(cbFMAApprovers.Text.ToUpper.PadRight(3)) & "'"
                Else
                    strValues &= ",NULL"
                End If

                strFields &= ",APPROVER_PASSWORD"
                ' Only the SHA-256 hex text from Approver_Encryption is stored, and only when an
                ' approver code and a password are both present; otherwise the column is NULL.
                If cbFMAApprovers.Text.Length > 0 And txtPassword.Text.Length > 0 Then
                    strValues &= ",'" & DBString(Approver_Encryption(txtPassword.Text.Trim)) & "'"
                Else
                    strValues &= ",NULL"
                End If

                strFields &= ",NAME"
                If cbFMAApprovers.Text.Length > 0 Then
                    strValues &= ",'" & DBString(cbFMAApprovers.Columns("FMA_APPROVER_NAME").CellText(cbFMAApprovers.SelectedIndex).Trim) & "'"
                ElseIf cbFMAUsers.Text.Length > 0 Then
                    strValues &= ",'" & DBString(cbFMAUsers.Columns("FMA_USER_NAME").CellText(cbFMAUsers.SelectedIndex).Trim) & "'"
                End If

                strFields &= ",VIEW_MODE"
                If chbxViewAll.Checked Then
                    strValues &= ", " & ViewMode.sAllInvoices
                Else
                    strValues &= ", " & ViewMode.sMyInvoices
                End If

                strFields &= ",STATUS,CREATED_AT,CREATED_BY"
                ' New rows start active and record the current application user as creator.
                strValues &= "," & UserStatus.sActive & ",GetDate(),'" & gApp.CurrentFMAUser.UserID & "'"

                strSQL = "INSERT INTO " & CreditorApprovalSchema() & ".USERS (" & strFields & ")" _
                            & " VALUES (" & strValues & "); SELECT SCOPE_IDENTITY();"

                ' The batch ends with SELECT SCOPE_IDENTITY(), so GetField returns the identity of
                ' the row just inserted.
                UserId = GetField(strSQL, False)
            ElseIf smMode = ScreenMode.smEdit Then
                ' Always do an update. This will prevent accumulation of
                ' historical records. 
                ' The history is stored in LOG_UNAPPROVED.
                strValues = "FMA_USER_ID"
                If cbFMAUsers.Text.Length > 0 Then
                    strValues &= " = '" & DBString(cbFMAUsers.Text.ToUpper.PadRight(3)) & "'"
                Else
                    strValues &= " = NULL"
                End If

                strValues &= ",APPROVER_USER_ID"
                If cbFMAApprovers.Text.Length > 0 Then
                    strValues &= " = '" & DBString(cbFMAApprovers.Text.ToUpper.PadRight(3)) & "'"
                Else
                    strValues &= " = NULL"
                End If

                ' Three cases: approver plus password replaces the hash; approver without password
                ' leaves the column out of the SET, keeping the old hash; no approver clears it.
                If cbFMAApprovers.Text.Length > 0 And txtPassword.Text.Length > 0 Then
                    strValues &= ",APPROVER_PASSWORD = '" & DBString(Approver_Encryption(txtPassword.Text.Trim)) & "'"
                ElseIf cbFMAApprovers.Text.Length = 0 Then
                    strValues &= ",APPROVER_PASSWORD = NULL"
                End If

                strValues &= ",NAME"
                If cbFMAApprovers.Text.Length > 0 Then
                    strValues &= " = '" & DBString(cbFMAApprovers.Columns("FMA_APPROVER_NAME").CellText(cbFMAApprovers.SelectedIndex).Trim) & "'"
                ElseIf cbFMAUsers.Text.Length > 0 Then
                    strValues &= " = '" & DBString(cbFMAUsers.Columns("FMA_USER_NAME").CellText(cbFMAUsers.SelectedIndex).Trim) & "'"
                End If

                strValues &= ",VIEW_MODE"
                If chbxViewAll.Checked Then
                    strValues &= " = " & ViewMode.sAllInvoices
                Else
                    strValues &= " = " & ViewMode.sMyInvoices
                End If

                strValues &= ",UPDATED_AT = GetDate(),UPDATED_BY = '" & gApp.CurrentFMAUser.UserID & "'"

                ' Targets the grid row's USER_ID, which the grid could not change while edit mode
                ' had it disabled.
                strSQL = "UPDATE " & CreditorApprovalSchema() & ".USERS SET " & strValues _
                    & " WHERE USER_ID = " & fgUsers.Rows(fgUsers.Row)("USER_ID").ToString
                ExecuteSQL(strSQL)
                ' The id read from the grid is converted into the Integer ByRef argument.
                UserId = fgUsers.Rows(fgUsers.Row)("USER_ID").ToString
            End If
            Return True

        Catch ex As Exception
            ' Any database or conversion error ends up here and is reported, not rethrown.
            MsgBoxTJ("An error occurred while saving the user. " & vbNewLine _
                    & vbNewLine & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Moving to row 0 fires RowColChange, so RefreshEditDetail clears the panel before it is
    ''' unlocked.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        smMode = ScreenMode.smAdd
        fgUsers.Row = 0
        EditControls(True)
    End Sub

    ''' <summary>
    ''' Leaves edit mode only when both validation and save succeed; on failure the panel stays open
    ''' with the user's input.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        mblnSaving = True
        Dim intUserId As Integer
        If ValidUser() Then
            If SaveUser(intUserId) Then
                EditControls(False)
                ' Reloading with the saved id puts the cursor on the new or updated record.
                PopulateUsers(intUserId)
                smMode = ScreenMode.smView
                fgUsers.Focus()
            End If
        End If
        mblnSaving = False
    End Sub

    ''' <summary>
    ''' Removal is refused while the user has an open approval.
    ''' </summary>
    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        If UserCanBeDeleted(fgUsers.Rows(fgUsers.Row)("USER_ID").ToString) Then
            If MsgBoxTJ(LGS("msgConfirmUserRemoval", "Are you sure you want to remove this user?"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                ' A soft delete: STATUS becomes inactive, so the active-only query in
                ' PopulateUsers drops the row.
                ExecuteSQL("UPDATE " & CreditorApprovalSchema() & ".USERS" _
                    & " SET STATUS = " & UserStatus.sInactive & ", UPDATED_AT = GetDate(), UPDATED_BY = '" & gApp.CurrentFMAUser.UserID & "' " _
                    & "WHERE USER_ID = " & fgUsers.Rows(fgUsers.Row)("USER_ID").ToString)
                PopulateUsers()
            End If
        Else
            MsgBoxTJ("Deletion is not allowed. This user is on an active approval track.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Returns the SHA-256 of the password's ASCII bytes as lowercase hex. Each of the 32 hash
    ''' bytes becomes two digits, for example 10 becomes "0a", giving 64 characters. Characters
    ''' outside ASCII are encoded as '?' before hashing.
    ''' </summary>
    Private Function Approver_Encryption(ByVal TextToEncrypt As String) As String
        Dim NewSHA256Managed As New SHA256Managed()
        Dim HashValue() As Byte
        Dim PlainText As String = ""

        HashValue = System.Text.Encoding.ASCII.GetBytes(TextToEncrypt)
        HashValue = NewSHA256Managed.ComputeHash(HashValue)
        For Each b As Byte In HashValue
            PlainText += b.ToString("x2")
        Next
        Return PlainText

    End Function

    ''' <summary>
    ''' Sets localised texts and makes Enter and Escape map to Edit and Close while browsing.
    ''' </summary>
    Private Sub ucInvUserManagement_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FormLanguageSetup()
        fgUsers.Focus()
        Me.ParentForm.AcceptButton = btnEdit
        Me.ParentForm.CancelButton = btnClose
    End Sub

    ''' <summary>
    ''' Each LGS call supplies a text key and an English fallback for the label or button.
    ''' </summary>
    Private Sub FormLanguageSetup()
        uctjFormHeader.HelpButton = True
        uctjFormHeader.HelpToolTip = LGS("litHelpFormSuffix", "Help")

        btnAdd.Text = LGS("cmdAdd", "Add")
        btnEdit.Text = LGS("cmdEdit", "Edit")
        btnRemove.Text = LGS("cmdDelete", "Delete")

        lblFMAUserId.Text = LGS("litFMAUser", "FMA User")
        lblApproverUserId.Text = LGS("litFMAApprover", "FMA Approver")
        lblPassword.Text = LGS("litPassword", "Password")
        lblConfirmPassword.Text = LGS("litConfirmPassword", "Confirm Password")
        chbxViewAll.Text = LGS("litSpecialFeatures", "Special Features")

        btnSave.Text = LGS("cmdSave", "Save")
        btnCancel.Text = LGS("cmdCancel", "Cancel")
        btnClose.Text = LGS("cmdClose", "Close")
    End Sub

    ''' <summary>
    ''' Runs as the approver code is typed or changed, including while RefreshEditDetail fills the
    ''' combo, so the password panel always matches whether an approver code is present.
    ''' </summary>
    Private Sub cbFMAApprovers_TextChanged(sender As Object, e As EventArgs) Handles cbFMAApprovers.TextChanged
        If cbFMAApprovers.Text.Length > 0 Then
            pnlPassword.Visible = True
        Else
            pnlPassword.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Returns False when any INVOICE_APPROVERS row for the user belongs to an invoice that is
    ''' still open. An invoice is open when it has no LOG_UNAPPROVED entry, or when its latest entry
    ''' by highest ORDAT_SEQUENCE is neither APPROVE nor DELETE.
    ''' </summary>
    Private Function UserCanBeDeleted(ByVal UserId As String) As Boolean
        Dim dvApprovals As DataView

        ' The invoice matches LOG_UNAPPROVED through G04_DBKEY, built by concatenating company,
        ' supplier account, voucher group and voucher number, together with SERIAL_VOU_NO equal to
        ' UNIQUE_INVOICE_ID.
        dvApprovals = GetView("SELECT IA.USER_ID FROM " & CreditorApprovalSchema() & ".INVOICE_APPROVERS IA " _
            & " LEFT JOIN " & CreditorApprovalSchema() & ".INVOICES I ON I.INVOICE_ID = IA.INVOICE_ID " _
            & " LEFT JOIN (SELECT G04_DBKEY, SERIAL_VOU_NO, MAX(ORDAT_SEQUENCE) ORDAT_SEQUENCE" _
            &     " FROM EUROBS.LOG_UNAPPROVED GROUP BY G04_DBKEY, SERIAL_VOU_NO) LUa ON LUa.G04_DBKEY" _
            &         " = I.COMPANY + I.SUPPLIER_ACCOUNT + I.VOUCHER_GROUP + I.VOUCHER_NUMBER" _
            &         " AND LUa.SERIAL_VOU_NO = I.UNIQUE_INVOICE_ID " _
            & " LEFT JOIN EUROBS.LOG_UNAPPROVED LU ON LU.ORDAT_SEQUENCE = LUa.ORDAT_SEQUENCE" _
            & " WHERE IA.USER_ID = " & UserId _
            & " AND (LU.ACTION IS NULL OR (LU.ACTION <> 'APPROVE' AND LU.ACTION <> 'DELETE'))", False)

        If dvApprovals.Count > 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' The help helper returns two parts separated by "::"; both are passed on as help keys for
        ' this form.
        Dim strHelpKeyInfo() As String = Strings.Split(hlpPINVA.HelpKeysFromControlNames(Me.ParentForm, 0), "::")

        ' Help keys such as F1 are consumed and return True; any other key goes to the base
        ' handler.
        If Not hlpPINVA.ProcessCmdKeyForHelp(keyData, Me.ParentForm, strHelpKeyInfo(0), strHelpKeyInfo(1), gApp.FMADevMode) Then
            ' When called from the header's help button there is no real message, so unhandled
            ' keys skip the base handler and the function returns its default False.
            If Not msg = Nothing Then
                Return MyBase.ProcessCmdKey(msg, keyData)
            End If
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Treats the header's help button as an F1 press.
    ''' </summary>
    Private Sub uctjFormHeader_HelpClicked() Handles uctjFormHeader.HelpClicked
        Me.ProcessCmdKey(Nothing, Keys.F1)
    End Sub

    ''' <summary>
    ''' Runs only when the user changes the approver; during RefreshEditDetail the label is set
    ''' there instead.
    ''' </summary>
    Private Sub cbFMAApprovers_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbFMAApprovers.SelectedValueChanged
        If Not mblnEditDetailRefresh Then
            lblApproverUserName.Text = cbFMAApprovers.Columns("FMA_APPROVER_NAME").CellText(cbFMAApprovers.SelectedIndex).Trim
        End If
    End Sub

    ''' <summary>
    ''' Same rule as for the approver combo: the label follows user selections, not programmatic
    ''' refreshes.
    ''' </summary>
    Private Sub cbFMAUsers_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbFMAUsers.SelectedValueChanged
        If Not mblnEditDetailRefresh Then
            lblFMAUserName.Text = cbFMAUsers.Columns("FMA_USER_NAME").CellText(cbFMAUsers.SelectedIndex).Trim
        End If
    End Sub
End Class
