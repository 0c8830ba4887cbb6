Imports System.Data.OleDb
Imports System.ComponentModel
Imports LanriTra.modLanguage

''' <summary>
''' Lets a user view, add or edit one buyer's row in the USERS table. Updated must be called first:
''' it sets the mode, fills the lookup combos for the current company, loads the user's row into
''' both panels and returns the id through its ByRef argument. Save then runs DataChanged, which
''' refreshes the two change flags that SaveData reads, followed by ValidData and SaveData, which
''' stages only the changed panel's columns and commits them in one transaction. Each combo's Tag is
''' the value that ValidData compares against and restores when the user cancels a warning. The
''' popup lists open modeless, and this form stays disabled until the popup closes.
''' </summary>
Public Class frmFennofenBuyerDetails

    ''' <summary>
    ''' Table passed to GetUpdateId and UpdateData, so the update log entry and the row update name
    ''' the same table.
    ''' </summary>
    Private Const Table_Name As String = "USERS"

    ''' <summary>
    ''' True when a pnlData field (cost centre, location, SA code, limit or authoriser) changed.
    ''' DataChanged sets it and SaveData reads it.
    ''' </summary>
    Private mblnChanged As Boolean = False
    ''' <summary>
    ''' Same as mblnChanged, but for the pnlData2 contact fields.
    ''' </summary>
    Private mblnChanged2 As Boolean = False
    ''' <summary>
    ''' Set once the Save path finishes, so FormClosing skips the discard prompt.
    ''' </summary>
    Private mblnUpdated As Boolean = False
    Private mblnSaving As Boolean = False

    ''' <summary>
    ''' Key of the row being edited. It is used in the subordinate-location query, the update and
    ''' the SaveSuccessful event.
    ''' </summary>
    Private mintUserId As Integer = 0

    Private mMode As ContactFormOpenMode 'Using centralised variable
    ''' <summary>
    ''' Replaced with a new instance at the start of SaveData.
    ''' </summary>
    Private mDB As clsFennofenDBHandler 'Our Database Handler.

    ''' <summary>
    ''' Declared WithEvents so that SaveSuccessful and Closed from each popup reach the handlers
    ''' below. A new instance is created per popup.
    ''' </summary>
    Private WithEvents mfPopupLists As frmFennofenPopupLists

    ''' <summary>
    ''' Raised with mintUserId after a save, and also when Save is pressed in Edit mode with nothing
    ''' changed.
    ''' </summary>
    Public Event SaveSuccessful(ByVal Id As Integer)

    ''' <summary>
    ''' Company number of the current user. It filters every lookup list and every count query in
    ''' ValidData.
    ''' </summary>
    Friend ReadOnly Property FMACompany As String
        Get
            Return gApp.CurrentFMAUser.Company.Number
        End Get
    End Property

    ''' <summary>
    ''' Caption for every message box. It reads AccessibleName, which Updated suffixes with the
    ''' mode, so later messages show the mode too.
    ''' </summary>
    Friend ReadOnly Property Title As String
        Get
            Return "FMA-Fennofen [" & AccessibleName & "]"
        End Get
    End Property

    ''' <summary>
    ''' Prepares the form before it is shown. Any failure is caught and shown with the step reached,
    ''' leaving the form partly filled. UserId is written back from mintUserId at the end.
    ''' </summary>
    Friend Sub Updated(ByVal Mode As ContactFormOpenMode, ByRef UserId As Integer)

        ' Records how far initialisation got. The value is attached to the exception and shown in
        ' the error text.
        Dim iStep As Integer = 0
        Dim strSQL As String = ""

        Try

            SetBackColour(Me)

            mDB = New clsFennofenDBHandler

            iStep = 1

            mMode = Mode
            mintUserId = UserId

            iStep = 2

            ' Only pnlData and pnlButtons are passed here, not pnlData2.
            Fennofen_SetLabels(pnlData)
            Fennofen_SetLabels(pnlButtons)

            iStep = 3

            ' Enquiry hides Save and clears AcceptButton so Enter cannot save, turns Cancel into
            ' Close and disables both data panels.
            If mMode = ContactFormOpenMode.cfomEnquiry Then

                AccessibleName &= " Enquiry"
                Text &= " - " & LGS("fennofenEnquiry", "Enquiry", TextSuffixes.tsNone)

                AcceptButton = Nothing
                btnSave.Visible = False
                With btnCancel
                    .Text = LGS("cmdClose", "Close")
                End With

                Fennofen_DisablePanel(pnlData, False)
                Fennofen_DisablePanel(pnlData2, False)

            ElseIf mMode = ContactFormOpenMode.cfomAdd Then

                AccessibleName &= " Add"
                Text &= " - " & LGS("fennofenAdd", "Add", TextSuffixes.tsNone)

            ElseIf mMode = ContactFormOpenMode.cfomEdit Then

                AccessibleName &= " Edit"
                Text &= " - " & LGS("fennofenEdit", "Edit", TextSuffixes.tsNone)

            End If

            iStep = 4

            'FMA user Id's:
            tjcboFMAUsers.LoadCombo(FMACompany, "", GetFMAUsers(FMACompany, mMode).ToTable)

            iStep = 5

            'Our Cost Centre:
            tjcboCostCentre.LoadCombo(FMACompany, "", GetFennofenCostCentres(FMACompany).ToTable)
            ' AllowPopup is set on exactly the three combos whose PopupClicked events the
            ' PopupClicked handler handles.
            tjcboCostCentre.AllowPopup = True

            iStep = 6

            'Our locations:
            tjcboLocations.LoadCombo(FMACompany, "", GetFennofenAddresses(FMACompany, True).ToTable)
            tjcboLocations.AllowPopup = True

            ' SA codes come from three note types and have no popup.
            iStep = 7

            'Special Authorisation Codes:
            tjcboSACode.LoadCombo(FMACompany, "", modFennofen.GetFennofenNotes(FMACompany, {FennofenNoteTypes.ntSpecialAuthorisationCode_Supplier,
                                                                          FennofenNoteTypes.ntSpecialAuthorisationCode_Controlling,
                                                                          FennofenNoteTypes.ntSpecialAuthorisationCode_ExpenseType}).ToTable)

            iStep = 8

            'Fennofen Users:
            Dim dtUsers = GetFennofenUsers(FMACompany, True, True).ToTable
            ' Keeps a buyer from being their own authoriser. With UserId 42 the filter is "CODE <>
            ' 42", so row 42 drops out of the authoriser list.
            dtUsers.DefaultView.RowFilter = "CODE <> " & UserId
            tjcboAuthoriser.LoadCombo(FMACompany, "", dtUsers)
            tjcboAuthoriser.AllowPopup = True

            iStep = 9

            'Populate:
            strSQL = "Select * From FENNOFEN.USERS Where USER_ID = ?"
            ' ResetData clears earlier parameters, so the single ? placeholder receives only the
            ' UserId bound next.
            mDB.ResetData()
            mDB.SetData("@User_ID", UserId)
            Dim dtUsers0 As DataTable = mDB.GetView(strSQL).ToTable

            ' If no row matches, the controls keep their empty state and only the lookups are
            ' loaded.
            If Not dtUsers0 Is Nothing Then
                If dtUsers0.Rows.Count > 0 Then

                    iStep = 10

                    ' Both panels are filled from the same first row.
                    Fennofen_SetControls(pnlData, dtUsers0)
                    Fennofen_SetControls(pnlData2, dtUsers0)

                    iStep = 11

                    ' SelectedValue and Tag both become 0. ValidData therefore treats the location
                    ' as unchanged until the user picks one, and SaveData writes 0 as DBNull.
                    If tjcboLocations.SelectedValue Is Nothing Then
                        tjcboLocations.SelectedValue = 0 'So we can allow the Cost Centre Popup to appear !
                        'This gets reset later:
                        tjcboLocations.Tag = 0
                    End If

                End If
            End If

            iStep = 12

            ' Focus goes to the first editable field: the cost centre, or the location when the
            ' cost centre is read-only.
            If tjcboCostCentre.ReadOnly = False Then
                tjcboCostCentre.SetFocus()
            Else
                tjcboLocations.SetFocus()
            End If

            iStep = 13

            UserId = mintUserId

        Catch Ex As Exception

            ' Mode, id and step are attached to the exception so the error report shows the
            ' context.
            Ex.Data.Add("TJ_Mode", mMode)
            If UserId > 0 Then Ex.Data.Add("TJ_Id", UserId)
            If iStep > 0 Then Ex.Data.Add("TJ_Step", iStep)

            MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise") & " (" & iStep & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , Ex)

        End Try

    End Sub

    ''' <summary>
    ''' Runs for Cancel, Escape, the window close box and the Close after a save. The prompt appears
    ''' only for unsaved changes, and its default button is No, which keeps the form open.
    ''' </summary>
    Private Sub Me_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If mblnUpdated = False Then
            If DataChanged() = True Then
                If MsgBoxTJ(LGS("msgCancelConfirm", "Are you sure you want to cancel these changes ?"), MessageBoxButtons.YesNo + MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Title) = System.Windows.Forms.DialogResult.No Then
                    e.Cancel = True
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' In Add mode, ValidData and SaveData always run. In other modes they run only when something
    ''' changed. If validation fails, the form stays open. Otherwise the event is raised and the
    ''' form closes.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click

        Dim iStep As Integer = 0

        Try

            ' DataChanged must be evaluated here because it refreshes the flags that SaveData uses
            ' to choose columns.
            If DataChanged() = True Or mMode = ContactFormOpenMode.cfomAdd Then
                If ValidData(iStep) = True Then
                    If SaveData() = False Then Exit Sub
                Else
                    Exit Sub
                End If
            End If

            mblnUpdated = True

            RaiseEvent SaveSuccessful(mintUserId)

            Close()

        Catch Ex As Exception

            If iStep > 0 Then Ex.Data.Add("TJ_Step", iStep)

            ' sender is late-bound to read the button caption, with any accelerator ampersand
            ' removed.
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , Ex)

        End Try

    End Sub

    ''' <summary>
    ''' Checks the fields in screen order and stops at the first failure with a message and focus on
    ''' that field. The location and authoriser checks that follow only warn: Cancel restores the
    ''' Tag value and validation still returns True. iStep reports the point reached to the caller's
    ''' error handler.
    ''' </summary>
    Private Function ValidData(ByRef iStep As Integer) As Boolean

        Dim strSQL As String = ""

        iStep = 1

        ' Cost centre is required and must pass the combo's own FMAValidated check.
        If tjcboCostCentre.Text.Trim.Length > 0 Then
            If tjcboCostCentre.FMAValidated = False Then
                MsgBoxTJ(LGS("msgFieldInvalid", "%1 Is invalid.", TextSuffixes.tsNone, lblCostCentre.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                tjcboCostCentre.SetFocus()
                ValidData = False
                Exit Function
            End If
        Else
            iStep = 2
            MsgBoxTJ(LGS("msgFieldReqd", "%1 Is required.", TextSuffixes.tsNone, lblCostCentre.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
            tjcboCostCentre.SetFocus()
            ValidData = False
            Exit Function
        End If

        iStep = 3

        ' Location is checked only when it is editable.
        If tjcboLocations.ReadOnly = False Then
            If tjcboLocations.Text.Trim.Length > 0 Then
                If tjcboLocations.FMAValidated = False Then
                    MsgBoxTJ(LGS("msgFieldInvalid", "%1 Is invalid.", TextSuffixes.tsNone, lblBuysFor.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                    tjcboLocations.SetFocus()
                    ValidData = False
                    Exit Function
                End If
            Else
                iStep = 4
                MsgBoxTJ(LGS("msgFieldReqd", "%1 Is required.", TextSuffixes.tsNone, lblBuysFor.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                tjcboLocations.SetFocus()
                ValidData = False
                Exit Function
            End If
        End If

        iStep = 5

        ' SA code is optional, but typed text must be valid.
        If tjcboSACode.Text.Trim.Length > 0 Then
            If tjcboSACode.FMAValidated = False Then
                MsgBoxTJ(LGS("msgFieldInvalid", "%1 Is invalid.", TextSuffixes.tsNone, lblSACode.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                tjcboSACode.SetFocus()
                ValidData = False
                Exit Function
            End If
        End If

        iStep = 6

        ' Authoriser is optional under the same rule.
        If tjcboAuthoriser.Text.Trim.Length > 0 Then
            If tjcboAuthoriser.FMAValidated = False Then
                MsgBoxTJ(LGS("msgFieldInvalid", "%1 Is invalid.", TextSuffixes.tsNone, lblAuthoriser.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                tjcboAuthoriser.SetFocus()
                ValidData = False
                Exit Function
            End If
        End If

        iStep = 7

        If tjtxtName.Text.Trim.Length = 0 Then
            MsgBoxTJ(LGS("msgFieldReqd", "%1 Is required.", TextSuffixes.tsNone, lblName.Text.Replace(": ", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
            tjtxtName.SetFocus()
            ValidData = False
            Exit Function
        End If

        iStep = 8

        ' Email is required and must pass ValidEmail.
        If tjtxtEmail.Text.Trim.Length > 0 Then
            If ValidEmail(tjtxtEmail.Text.Trim) = False Then
                MsgBoxTJ(LGS("msgFieldInvalid", "%1 Is invalid.", TextSuffixes.tsNone, lblEmail.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                tjtxtEmail.SetFocus()
                ValidData = False
                Exit Function
            End If
        Else
            iStep = 9
            MsgBoxTJ(LGS("msgFieldReqd", "%1 Is required.", TextSuffixes.tsNone, lblEmail.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
            tjtxtEmail.SetFocus()
            ValidData = False
            Exit Function
        End If

        iStep = 10

        ' The location and authoriser warnings need a location to compare with.
        If tjcboLocations.Text.Trim.Length > 0 Then

            If tjcboLocations.ReadOnly = False Then

                iStep = 11

                ' Runs only when the location differs from Tag. For example, Tag 3 and
                ' SelectedValue 7 triggers the queries, while 3 and 3 skips them.
                If tjcboLocations.SelectedValue <> tjcboLocations.Tag Then

                    'See if Fennofen Locations have changed:

                    strSQL = "Select Count(*) From FENNOFEN.Users Where PO_LIMIT Is Not Null And Company = '" & FMACompany.Replace("'", "''") & "' And Status = 1"

                    'Are Buyers reporting to the current Fennofen User but Buying for a different Location ?
                    strSQL = strSQL & " And Authoriser = " & mintUserId & " And BUYS_FOR_ADDRESS_ID <> " & tjcboLocations.SelectedValue

                    ' Counts active buyers with a limit in this company whose authoriser is this
                    ' user and whose location differs from the new one. A count above 0 raises the
                    ' warning, and Cancel reverts the location to Tag.
                    If CDbl(mDB.GetField(strSQL)) > 0 Then

                        If MsgBoxTJ(LGS("MsgBuyerLocationDifferentToSubordinates", "Warning – ""Buys for"" %1 differs from that of Buyers for whom %2 is the Authoriser.  %2 will therefore not be allowed to authorise any Orders raised by those Buyers.", TextSuffixes.tsNone, tjcboLocations.Text.Trim, tjtxtName.Text.Trim), MessageBoxButtons.OKCancel + MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Title) = System.Windows.Forms.DialogResult.Cancel Then
                            tjcboLocations.SelectedValue = tjcboLocations.Tag
                        End If

                    End If

                    ' Second check: whether the selected authoriser's own location differs from
                    ' the buyer's. A location reverted by the first warning is the one compared
                    ' here.
                    iStep = 12

                    'Now chack the current selected Fennofen Authoriser:

                    If tjcboAuthoriser.Text.Trim.Length > 0 And tjcboLocations.SelectedValue > 0 Then

                        strSQL = "Select Count(*) From FENNOFEN.Users Where PO_LIMIT Is Not Null And Company = '" & FMACompany.Replace("'", "''") & "' And Status = 1"

                        'Does this Authoriser report to a Location which is different to the Location which the current Buyer is buying for ?
                        strSQL = strSQL & " And User_Id = " & tjcboAuthoriser.SelectedValue & " And BUYS_FOR_ADDRESS_ID <> " & tjcboLocations.SelectedValue

                        ' Cancel again reverts the location, and this still does not fail
                        ' validation.
                        If CDbl(mDB.GetField(strSQL)) > 0 Then

                            If MsgBoxTJ(LGS("MsgBuyerDifferentLocationToAuthoriser", "Warning – ""Buys For"" %1 differs from that of the registered Authoriser: %2", TextSuffixes.tsNone, tjcboLocations.Text.Trim, tjcboAuthoriser.Text.Trim), MessageBoxButtons.OKCancel + MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Title) = System.Windows.Forms.DialogResult.Cancel Then
                                tjcboLocations.SelectedValue = tjcboLocations.Tag
                            End If

                        End If

                    End If

                End If

            End If

            If tjcboAuthoriser.Text.Trim.Length > 0 Then

                iStep = 13

                ' Runs only when the authoriser changed from Tag. The query returns that
                ' authoriser's Fennofen_User name only if they buy for a different location.
                If tjcboAuthoriser.SelectedValue <> tjcboAuthoriser.Tag Then

                    'Do the new values (if changed) still match up to our requirements ?

                    strSQL = "Select Fennofen_User From FENNOFEN.Users Where PO_LIMIT Is Not Null And Company = '" & FMACompany.Replace("'", "''") & "' And Status = 1"

                    'Does this Authoriser report to a Location which is different to the Location which the current Buyer is buying for ?
                    strSQL = strSQL & " And USER_ID = " & tjcboAuthoriser.SelectedValue & " And BUYS_FOR_ADDRESS_ID <> " & tjcboLocations.SelectedValue

                    Dim strName As String = CNullStr(mDB.GetField(strSQL))
                    ' An empty name means no active authoriser with a different location was
                    ' found, so no warning appears.
                    If strName.Length > 0 Then
                        If MsgBoxTJ(LGS("MsgAuthoriserLocationDifferentToBuyers1", "Warning - Requested Authoriser %2 does not buy for the same Location as %1.  %2 will therefore not be allowed to authorise any Orders raised by %1.", TextSuffixes.tsNone, tjtxtName.Text.Trim, strName), MessageBoxButtons.OKCancel + MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Title) = System.Windows.Forms.DialogResult.Cancel Then
                            tjcboAuthoriser.SelectedValue = tjcboAuthoriser.Tag
                        End If
                    End If

                End If

            End If

        End If

        If tjcboSACode.Text.Trim.Length > 0 Then

            iStep = 13

            ' The code is matched by its typed short code, not by SelectedValue. Quotes are
            ' doubled in both literals.
            strSQL = "Select Count(Note_Id) From FENNOFEN.Notes Where Short_Code = '" & tjcboSACode.Text.Trim.Replace("'", "''") & "' And Note_Type In (Select Note_Type From FENNOFEN.Type_Notes Where Group_By =2) And Status = 1 And Company = '" & FMACompany.Replace("'", "''") & "'"
            If CDbl(mDB.GetField(strSQL)) = 0 Then
                'This particular Short Note Code is inactive for our FMACompany !
                'We can still use it, but we need to wipe it so it gets re-populated (and displayed as inactive)
                tjcboSACode.SelectedValue = Nothing
            End If

        End If

        ' Zero tells btnSave's handler there is no validation step to report.
        iStep = 0
        ValidData = True

    End Function

    ''' <summary>
    ''' Stages columns for whichever panels DataChanged flagged, always stamps UPDATE_ID and applies
    ''' everything inside one transaction. On any failure it rolls back, shows the error and returns
    ''' False. On success it returns True.
    ''' </summary>
    Private Function SaveData() As Boolean

        Dim iStep As Integer
        Dim iUpdateId As Integer = 0

        If mblnSaving Then Return False
        mblnSaving = True
        mDB = New clsFennofenDBHandler 'need to re-instantiate

        Try

            iStep = 1
            mDB.Begin()

            iStep = 2
            ' Clears parameters so only this save's columns are written.
            mDB.ResetData()

            If mblnChanged = True Then

                iStep = 3

                With tjcboCostCentre
                    ' Each control's AccessibleName is used as the column name (COST_CENTRE and so
                    ' on), so renaming it changes which column is written.
                    mDB.SetData(.AccessibleName, .SelectedValue)
                End With

                iStep = 4

                With tjcboLocations
                    Dim tjValue As Object = .SelectedValue
                    ' 0 is also the placeholder that Updated sets when the row had no location.
                    If tjValue = 0 Then tjValue = DBNull.Value 'to avoid violation of the LOCATION table
                    mDB.SetData(.AccessibleName, tjValue)
                End With

                iStep = 5

                With tjcboSACode
                    mDB.SetData(.AccessibleName, .SelectedValue)
                End With

                iStep = 6

                With tjnoPOLimit
                    ' An empty limit is stored as 0, not as null.
                    If .ValueIsDbNull Then
                        mDB.SetData(.AccessibleName, 0)
                    Else
                        mDB.SetData(.AccessibleName, .Value)
                    End If
                End With

                iStep = 7

                With tjcboAuthoriser
                    mDB.SetData(.AccessibleName, .SelectedValue)
                End With

            End If

            ' Text is stored untrimmed, even though ValidData checks trimmed values.
            If mblnChanged2 = True Then 'Contact details

                iStep = 8

                With tjtxtName
                    mDB.SetData(.AccessibleName, .Text)
                End With

                iStep = 9

                With tjtxtPhone
                    mDB.SetData(.AccessibleName, .Text)
                End With

                iStep = 10

                With tjtxtExtension
                    mDB.SetData(.AccessibleName, .Text)
                End With

                iStep = 11

                With tjtxtMobile
                    mDB.SetData(.AccessibleName, .Text)
                End With

                iStep = 12

                With tjtxtEmail
                    mDB.SetData(.AccessibleName, .Text)
                End With

            End If

            iStep = 14

            ' UPDATE_ID is written even when neither flag is set, as in Add mode with no edits.
            iUpdateId = mDB.GetUpdateId(Table_Name, UpdateLogTypes.ultModified, mintUserId)
            mDB.SetData("UPDATE_ID", iUpdateId)

            iStep = 15

            ' Writes all staged columns to the row keyed by mintUserId. Add mode uses the same
            ' call.
            mDB.UpdateData(Table_Name, mintUserId, 0, UpdateLogTypes.ultModified)
            Application.DoEvents()

            iStep = 16

            mDB.Commit()

            SaveData = True

        Catch Ex As Exception

            ' Undoes every write since Begin, including the update id.
            mDB.Rollback()

            If mintUserId > 0 Then Ex.Data.Add("TJ_Id", mintUserId)
            If iStep > 0 Then Ex.Data.Add("TJ_Step", iStep)

            ' Adds the handler's own details to the exception before it is shown.
            If mDB IsNot Nothing Then mDB.SetExData(Ex)
            MsgBoxTJ(LGS("msgFailSave", "Unable to save data"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , Ex)

        Finally
            mblnSaving = False
        End Try

        Application.DoEvents()

    End Function

    ''' <summary>
    ''' Both panels are compared on every call so both flags stay current. If neither changed, the
    ''' function returns its default False.
    ''' </summary>
    Private Function DataChanged() As Boolean

        mblnChanged = Fennofen_DataChanged(pnlData)
        mblnChanged2 = Fennofen_DataChanged(pnlData2) 'Contact details

        If mblnChanged = True Then
            Return True
        ElseIf mblnChanged2 = True Then
            Return True
        End If

    End Function

    ''' <summary>
    ''' Picks the list source and type from the combo that was clicked and passes the current value
    ''' so the popup can start on it. The form is disabled and the popup shown modeless; the Closed
    ''' handler re-enables the form.
    ''' </summary>
    Private Sub PopupClicked(ByVal sender As Object) Handles tjcboLocations.PopupClicked, tjcboAuthoriser.PopupClicked, tjcboCostCentre.PopupClicked

        Try

            Dim dvPopup As DataView = Nothing
            Dim ltList As frmFennofenPopupLists.ListTypes
            Dim tjCurrId As Object = Nothing

            If sender.Equals(tjcboLocations) = True Then

                dvPopup = GetFennofenAddresses(FMACompany, True)
                With tjcboLocations
                    .SetFocus() 'so we can retrieve the (default) Fennofen Locn code for this user.
                    If .SelectedValue Is Nothing = False Then
                        tjCurrId = .SelectedValue
                    End If
                End With
                ltList = frmFennofenPopupLists.ListTypes.ltLocations

            ElseIf sender.Equals(tjcboAuthoriser) = True Then

                dvPopup = GetFennofenUsers(FMACompany, True, True)
                With tjcboAuthoriser
                    .SetFocus()
                    If .SelectedValue Is Nothing = False Then
                        tjCurrId = .SelectedValue
                    End If
                End With
                ltList = frmFennofenPopupLists.ListTypes.ltAuthoriser

            ElseIf sender.Equals(tjcboCostCentre) = True Then

                dvPopup = GetFennofenCostCentres(FMACompany)
                With tjcboCostCentre
                    .SetFocus()
                    If .SelectedValue Is Nothing = False Then
                        tjCurrId = .SelectedValue
                    End If
                End With
                ltList = frmFennofenPopupLists.ListTypes.ltCostCentre

            End If

            ' A new popup is created per click, and the Closed handler disposes it.
            mfPopupLists = New frmFennofenPopupLists

            mfPopupLists.AccessibleDescription = Me.Text
            mfPopupLists.Initialised(ltList, tjCurrId, 0, 0, dvPopup)

            ' Disabling the owner makes the modeless popup behave like a modal one.
            Me.Enabled = False
            mfPopupLists.Show(Me)

        Catch Ex As Exception

            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , Ex)

        End Try

    End Sub

    ''' <summary>
    ''' Closing triggers FormClosing, which may ask before discarding edits.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Puts the chosen id into the combo that matches the list type. Because it can now differ from
    ''' Tag, ValidData will run the change checks on it. A Nothing id leaves the combos untouched.
    ''' </summary>
    Private Sub mfPopupLists_SaveSuccessful(ByVal Id As Object, ByVal List As frmFennofenPopupLists.ListTypes) _
    Handles mfPopupLists.SaveSuccessful

        If Id Is Nothing = False Then
            If List = frmFennofenPopupLists.ListTypes.ltLocations Then
                tjcboLocations.SelectedValue = Id
            ElseIf List = frmFennofenPopupLists.ListTypes.ltAuthoriser Then
                tjcboAuthoriser.SelectedValue = Id
            ElseIf List = frmFennofenPopupLists.ListTypes.ltCostCentre Then
                tjcboCostCentre.SelectedValue = Id
            End If
        End If

    End Sub

    ''' <summary>
    ''' Re-enables the form that PopupClicked disabled and releases the popup.
    ''' </summary>
    Private Sub mfPopupLists_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles mfPopupLists.Closed
        Me.Enabled = True
        mfPopupLists.Dispose()
    End Sub

End Class
