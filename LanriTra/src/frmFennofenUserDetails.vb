Imports System.Linq
Imports LanriTra.modFennofen

''' <summary>
''' Dialog that edits one row of the USERS table. The caller must run Updated before showing it.
''' Save validates the fields, may first require a password through the child popup, and then writes
''' inside one transaction. The form's state lives in the mbln/mstr/mint fields below.
''' </summary>
Public Class frmFennofenUserDetails

    ''' <summary>
    ''' Table name given to GetUpdateId and UpdateData so the update log and the row write refer to
    ''' the same table.
    ''' </summary>
    Private Const Table_Name As String = "USERS"

    ''' <summary>
    ''' Set only by DataChanged; SaveData reads it to decide whether the field values are written,
    ''' so DataChanged must run before SaveData.
    ''' </summary>
    Private mblnChanged As Boolean = False
    ''' <summary>
    ''' Set when the password popup reports a non-empty password; it makes DataChanged report a
    ''' change even when no field differs.
    ''' </summary>
    Private mblnChangedPassword As Boolean = False

    ''' <summary>
    ''' Set just before a successful close so FormClosing skips the discard-changes prompt.
    ''' </summary>
    Private mblnUpdated As Boolean = False
    Private mblnSaving As Boolean = False
    Private mblnIsBuyer As Boolean = False
    ''' <summary>
    ''' Zero means no row exists yet; SaveData replaces it with the new key after the first insert.
    ''' </summary>
    Private mintUserId As Integer = 0
    ''' <summary>
    ''' Plain password from the popup until SaveData encrypts it in place just before writing.
    ''' </summary>
    Private mstrPassword As String = ""
    ''' <summary>
    ''' Set while Save is waiting on the popup; a successful popup save then re-enters
    ''' btnSave_Click.
    ''' </summary>
    Private mblnPromptForNewPassword As Boolean = False

    Private mMode As modFennofen.ContactFormOpenMode
    Private mDB As clsFennofenDBHandler
    ''' <summary>
    ''' Declared WithEvents so the handlers at the end of the class follow each new instance
    ''' assigned in btnPassword_Click.
    ''' </summary>
    Private WithEvents mfAddEditPasswordPopup As New frmFennofenUserPassword
    Event SaveSuccessful(ByVal Id As Integer)

    Friend ReadOnly Property FMACompany As String
        Get
            ' Read from the current application user on every access, so all queries and inserts
            ' are scoped to that user's company.
            Return gApp.CurrentFMAUser.Company.Number
        End Get
    End Property

    Friend ReadOnly Property Title As String
        Get
            Return "FMA-Fennofen [" & AccessibleName & "]"
        End Get
    End Property

    ''' <summary>
    ''' Sets up the form for a mode and record id and must be called before the form is shown.
    ''' UserId is ByRef and is written back from mintUserId at the end. iStep records how far setup
    ''' got and is attached to any exception.
    ''' </summary>
    Friend Sub Updated(ByVal Mode As ContactFormOpenMode, ByRef UserId As Integer)

        Dim iStep As Integer = 0
        Dim strSQL As String = ""

        Dim tblUser As DataTable
        
        Try

            ' mDB is created here so the USERS lookup and later validation queries have a handler;
            ' SaveData later replaces it with a fresh one.
            SetBackColour(Me)

            mDB = New clsFennofenDBHandler

            iStep = 1
            mMode = Mode
            mintUserId = UserId

            iStep = 2
            'Set the captions to the form
            Fennofen_SetLabels(pnlData, modLanguage.TextSuffixes.tsColon)
            Fennofen_SetLabels(pnlButtons, modLanguage.TextSuffixes.tsColon)

            iStep = 3
            ' Enquiry mode hides Save and Password, removes the Enter-key default and makes the
            ' data panel read-only, so the form can only be closed.
            If mMode = ContactFormOpenMode.cfomEnquiry Then
                AccessibleName &= " Enquiry"
                Text &= " - " & LGS("fennofenEnquiry", "Enquiry")
                AcceptButton = Nothing
                btnPassword.Visible = False
                btnSave.Visible = False
                btnCancel.Text = LGS("cmdClose", "Close")
                Fennofen_DisablePanel(pnlData, False)
            ElseIf mMode = ContactFormOpenMode.cfomAdd Then
                AccessibleName &= " Add"
                Text &= " - " & LGS("fennofenAdd", "Add")
            ElseIf mMode = ContactFormOpenMode.cfomEdit Then
                AccessibleName &= " Edit"
                Text &= " - " & LGS("fennofenEdit", "Edit")
            End If

            iStep = 4
            'Load the FMA Users for the Company
            tjcboFMAUsers.LoadCombo(FMACompany, "", GetFMAUsers(FMACompany, mMode).ToTable)

            iStep = 5
            'Load the Addresses for the Company
            tjcboLocations.LoadCombo(FMACompany, "", GetFennofenAddresses(FMACompany, False).ToTable)

            ' In Edit or Enquiry mode the existing row is loaded and pushed into the controls; if
            ' no row matches, the controls keep their loaded defaults.
            If mMode <> modFennofen.ContactFormOpenMode.cfomAdd Then
                iStep = 9
                strSQL = "Select * From FENNOFEN.USERS Where User_ID = ?"
                mDB.ResetData()
                mDB.SetData("@User_ID", UserId)
                ' The single ? placeholder is filled by the @User_ID value set just before.
                tblUser = mDB.GetView(strSQL, False).ToTable
                If Not tblUser Is Nothing AndAlso tblUser.Rows.Count > 0 Then
                    iStep = 10
                    Fennofen_SetControls(pnlData, tblUser)

                    iStep = 11
                    ' The linked FMA user is locked once a record exists, and the combo stops
                    ' validating its entry.
                    Fennofen_EnableControl(tjcboFMAUsers, False)
                    tjcboFMAUsers.ComboUsage = ucTJCombo.ComboUsages.COMBO_RANGE_FILTER

                    'Don't display the Password button when the user has logged into an organisation
                    If Not tjcboFMAUsers.SelectedValue Is Nothing Then
                        btnPassword.Enabled = False
                    End If

                    'Whether or not this is a buyer
                    mblnIsBuyer = Not IsDBNull(tblUser.Rows(0)("PO_LIMIT"))

                End If
            Else
                iStep = 12
                ' Add mode starts from empty controls.
                Fennofen_SetControls(pnlData, Nothing)
            End If

            iStep = 13
            ' Focus goes to the first editable field, in the order FMA user, location, then login
            ' name.
            If Not tjcboFMAUsers.ReadOnly Then
                tjcboFMAUsers.SetFocus()
            ElseIf Not tjcboLocations.ReadOnly Then
                tjcboLocations.SetFocus()
            Else
                tjtxtFennofenUser.SetFocus()
            End If

            iStep = 14
            UserId = mintUserId

        Catch ex As Exception
            ex.Data.Add("TJ_Mode", mMode)
            ' Context is attached to the exception Data so the message box can report mode, id and
            ' step.
            If UserId > 0 Then ex.Data.Add("TJ_Id", UserId)
            If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
            MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise") & " (" & iStep & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)
        End Try

    End Sub

    ''' <summary>
    ''' Asks before discarding unsaved edits when the form is closed by Cancel, Escape or the window
    ''' frame. Answering No keeps the form open; a completed save sets mblnUpdated and bypasses the
    ''' prompt.
    ''' </summary>
    Private Sub Me_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If mblnUpdated = False Then
            If DataChanged() = True Then
                If MsgBoxTJ(LGS("msgCancelConfirm", "Are you sure you want to cancel these changes ?"), CType(MessageBoxButtons.YesNo Or MessageBoxDefaultButton.Button2, MessageBoxButtons), MessageBoxIcon.Warning, Title) = DialogResult.No Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        Dim iStep As Integer = 0

        mblnPromptForNewPassword = False

        Try

            ' VB's Or evaluates both sides, so DataChanged always runs and refreshes mblnChanged
            ' even in Add mode. An unchanged Edit skips straight to raising SaveSuccessful and
            ' closing.
            If DataChanged() = True Or mMode = modFennofen.ContactFormOpenMode.cfomAdd Then
                If ValidData(iStep) Then
                    ' When PromptNewPassword opens the popup, this call ends; the save resumes
                    ' from the popup's SaveSuccessful handler.
                    If PromptNewPassword() = False Then
                        If SaveData() = False Then Exit Sub
                    Else
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
            End If

            mblnUpdated = True
            ' Listeners receive the record id, which is the new key after an Add.
            RaiseEvent SaveSuccessful(mintUserId)

            Me.Close()

        Catch ex As Exception
            If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)
        End Try

    End Sub

    ''' <summary>
    ''' Example: in Add mode with no FMA user typed and mstrPassword empty (length 0 &lt; 4), the
    ''' popup opens and True is returned. If a linked FMA user is given, or the form is in Edit
    ''' mode, no password is demanded.
    ''' </summary>
    Private Function PromptNewPassword() As Boolean
        'Returns True if this was an Add but no USERNAME or PASSWORD has been assigned to a USERNAME
        If mMode = modFennofen.ContactFormOpenMode.cfomAdd Then
            If tjcboFMAUsers.Text.Trim.Length = 0 Then
                If mstrPassword.Trim.Length < 4 Then
                    'The user will not be able to log in if they don't have a password
                    mblnPromptForNewPassword = True
                    ' Called directly with Nothing for the event args; the handler ignores them.
                    btnPassword_Click(Me, Nothing)
                    Application.DoEvents()
                    Return True
                End If
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' A new popup is created on every click, so earlier entries in a previous popup are not
    ''' carried over.
    ''' </summary>
    Private Sub btnPassword_Click(sender As Object, e As EventArgs) Handles btnPassword.Click
        Try
            mfAddEditPasswordPopup = New frmFennofenUserPassword()
            mfAddEditPasswordPopup.Initialised()
            ShowPasswordPopup()
        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)
        End Try
    End Sub

    Friend Sub ShowPasswordPopup()
        ' The popup is modeless, so this form is disabled by hand; mfAddEditPasswordPopup_Closed
        ' re-enables it.
        Me.Enabled = False
        mfAddEditPasswordPopup.Show(Me)
    End Sub

    ''' <summary>
    ''' Checks the fields in screen order and stops at the first failure, showing a message and
    ''' focusing that field. iStep is ByRef so btnSave_Click can report the rule being checked if an
    ''' exception escapes.
    ''' </summary>
    Private Function ValidData(ByRef iStep As Integer) As Boolean

        'Rule: Must have a Name
        iStep = 1
        If tjtxtName.Text.Trim.Length = 0 Then
            MsgBoxTJ(LGS("msgFieldReqd", "%1 Is required.", , lblName.Text.Replace(": ", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
            tjtxtName.SetFocus()
            Return False
        End If

        'Rule: Must have a valid Username
        iStep = 2
        If UserValid(iStep, tjtxtFennofenUser.Text) = False Then
            tjtxtFennofenUser.SetFocus()
            Return False
        End If

        'Rule: Must have a valid Email
        iStep = 3
        ' An e-mail is only format-checked when one is entered; it is required only for rows
        ' flagged as buyers.
        If tjtxtEmail.Text.Trim.Length > 0 Then
            If ValidEmail(tjtxtEmail.Text.Trim) = False Then
                MsgBoxTJ(LGS("msgFieldInvalid", "%1 Is invalid.", , lblEmail.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                tjtxtEmail.SetFocus()
                Return False
            End If
        Else
            'Check whether or not this is a buyer as an Email address is mandatory for buyers
            If mblnIsBuyer Then
                MsgBoxTJ(LGS("msgFieldReqd", "%1 Is required.", , lblEmail.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                tjtxtEmail.SetFocus()
                Return False
            End If
        End If

        'Rule: Must have a Based at address
        iStep = 4
        ' A read-only location combo is not checked at all.
        If Not tjcboLocations.ReadOnly Then
            If tjcboLocations.Text.Trim.Length = 0 Then
                MsgBoxTJ(LGS("msgFieldReqd", "%1 Is required.", , lblBasedAt.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                tjcboLocations.SetFocus()
                Return False
            ElseIf tjcboLocations.FMAValidated = False Then
                MsgBoxTJ(LGS("msgFieldInvalid", "%1 Is invalid.", , lblBasedAt.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                tjcboLocations.SetFocus()
                Return False
            End If
        End If

        ' The FMA user check applies only to Add, since Updated locks that combo for existing
        ' records.
        If mMode = modFennofen.ContactFormOpenMode.cfomAdd Then

            'Rule: If a FMA user has been entered then it must be valid
            iStep = 5
            ' An empty FMA user is allowed; typed text must have passed the combo's own
            ' validation.
            If tjcboFMAUsers.Text.Trim.Length > 0 Then
                If tjcboFMAUsers.FMAValidated = False Then
                    MsgBoxTJ(LGS("msgFieldInvalid", "%1 Is invalid.", , lblFMAUser.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                    tjcboFMAUsers.SetFocus()
                    Return False
                End If
            End If

        End If

        iStep = 0
        Return True

    End Function

    ''' <summary>
    ''' Examples: "abc" fails the length rule (3 &lt; 4). "1234" passes length but has no
    ''' letter, so it fails the alphabetic rule. "ab12" reaches the uniqueness query. The length test
    ''' uses the untrimmed text, so padding spaces count toward the four characters.
    ''' </summary>
    Private Function UserValid(ByRef iStep As Integer, ByVal UserName As String) As Boolean

        'Rule: Must have a username
        iStep = 10
        If Len(UserName) = 0 Then
            MsgBoxTJ(LGS("msgFieldReqd", "%1 Is required.", , lblFennofenUser.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
            Return False
        End If

        'Rule: Must have at least 4 characters
        iStep = 20
        If Len(UserName) < 4 Then
            MsgBoxTJ(LGS("MsgFieldTooShort", "%1 must contain at least %2 characters.", , lblFennofenUser.Text.Replace(":", ""), "4"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
            Return False
        End If

        'Rule: Must have at least one Alphabetic character
        iStep = 30
        If Not UserName.Any(Function(c) Char.IsLetter(c)) Then
            MsgBoxTJ(LGS("MsgFieldOneCharacterMin", "%1 must contain at least one alphabetic character.", , lblFennofenUser.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
            Return False
        End If

        'Rule: Must be unique
        iStep = 50
        Return FennofenUserNameIsUnique(UserName)

    End Function

    ''' <summary>
    ''' Counts active users in the same company whose upper-cased login equals the trimmed,
    ''' upper-cased input, excluding this record's own id. So "jsmith " clashes with an existing
    ''' "JSMITH", while inactive rows never clash.
    ''' </summary>
    Private Function FennofenUserNameIsUnique(ByVal UserName As String) As Boolean

        Dim strSql As String = ""

        'Fennofen UserName unique per Company
        strSql = "SELECT COUNT(FENNOFEN_USER) FROM FENNOFEN.USERS WHERE COMPANY = ? AND Upper(FENNOFEN_USER) = ? AND USER_ID <> ? AND STATUS = ?"
        ' Parameters are set in the same order as the ? placeholders in the query.
        mDB.ResetData()
        mDB.SetData("@Company", FMACompany)
        mDB.SetData("@Fennofen_User", UCase(Trim(UserName)))
        mDB.SetData("@User_ID", mintUserId)
        mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)

        If CDbl(mDB.GetField(strSql, False)) > 0 Then
            MsgBoxTJ(LGS("msgFieldUnique", "%1 must be unique.", , lblFennofenUser.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Runs all writes inside one transaction: first the field values if mblnChanged, then the
    ''' password if mblnChangedPassword. Any exception rolls both back and shows the error. A
    ''' function that ends without Return yields False, so only the committed path returns True.
    ''' </summary>
    Private Function SaveData() As Boolean

        Dim iStep As Integer = 0
        Dim lngUpdateId As Integer = 0
        Dim strSQL As String = ""

        If mblnSaving Then Return False
        mblnSaving = True
        mDB = New clsFennofenDBHandler

        Try

            iStep = 1
            mDB.Begin()

            'Create the Fennofen User if required
            If mblnChanged Then
                iStep = 2
                mDB.ResetData()

                iStep = 3
                With tjcboFMAUsers
                    ' Each control's AccessibleName matches a USERS column name, so it serves as
                    ' the column key for SetData.
                    mDB.SetData(.AccessibleName, .SelectedValue)
                End With

                iStep = 4
                With tjcboLocations
                    mDB.SetData(.AccessibleName, .SelectedValue)
                End With

                iStep = 5
                With tjtxtFennofenUser
                    mDB.SetData(.AccessibleName, .Text)
                End With

                iStep = 6
                With tjtxtName
                    mDB.SetData(.AccessibleName, .Text)
                End With

                iStep = 7
                With tjtxtPhone
                    mDB.SetData(.AccessibleName, .Text)
                End With

                iStep = 8
                With tjtxtExtension
                    mDB.SetData(.AccessibleName, .Text)
                End With

                iStep = 9
                With tjtxtMobile
                    mDB.SetData(.AccessibleName, .Text)
                End With

                iStep = 10
                With tjtxtEmail
                    mDB.SetData(.AccessibleName, .Text)
                End With

                ' A new row also gets the company and active status. Its log entry is requested
                ' with type ultNew and id -1, because no key exists yet.
                If mintUserId = 0 Then
                    iStep = 11
                    mDB.SetData("COMPANY", FMACompany)
                    mDB.SetData("STATUS", FennofenStatuses.stFENNOFENActive)
                    iStep = 12
                    lngUpdateId = mDB.GetUpdateId(Table_Name, UpdateLogTypes.ultNew, -1, "")
                Else
                    iStep = 13
                    lngUpdateId = mDB.GetUpdateId(Table_Name, UpdateLogTypes.ultModified, mintUserId, "")
                End If
                mDB.SetData("UPDATE_ID", lngUpdateId)

                iStep = 14
                mDB.UpdateData(Table_Name, mintUserId, 0, UpdateLogTypes.ultModified)

                Application.DoEvents()

                iStep = 15
                ' Reading NewKeyId here lets the password update that follows, and the
                ' SaveSuccessful event, use the new row's id.
                If mintUserId = 0 Then mintUserId = mDB.NewKeyId

            End If

            'Update the Fennofen User Password
            If mblnChangedPassword Then
                iStep = 16
                ' When only the password changed, no log entry exists yet, so one is taken with
                ' the "PW" tag. Otherwise the entry from the field update is reused.
                If mblnChanged = False Then lngUpdateId = mDB.GetUpdateId(Table_Name, UpdateLogTypes.ultModified, mintUserId, "PW")
                iStep = 17
                mstrPassword = Fennofen_Encryption(mstrPassword)
                iStep = 18
                ' The encrypted text is inlined as a literal. Single quotes are doubled, so a'b
                ' becomes 'a''b', and each NUL character is spliced in through CHR(0)
                ' concatenation. Only the update id and user id are bound parameters.
                strSQL = "Update FENNOFEN.USERS Set Fennofen_Password = '" & Replace(Replace(mstrPassword, "'", "''"), Chr(0), "'||CHR(0)||'") & "', Update_Id = ?" & " Where User_Id = ?"
                mDB.ResetData()
                mDB.SetData("@Update_Id", lngUpdateId)
                mDB.SetData("@User_ID", mintUserId)
                mDB.UpdateSQL(strSQL)
            End If

            iStep = 19
            mDB.Commit()

            Return True

        Catch ex As Exception

            mDB.Rollback()

            If mintUserId > 0 Then ex.Data.Add("TJ_Id", mintUserId)
            If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
            ' SetExData is called while the handler still exists, adding its own details to the
            ' exception before it is shown.
            If mDB IsNot Nothing Then mDB.SetExData(ex, "TJ", "")

            MsgBoxTJ(LGS("msgFailSave", "Unable to save data"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)

        Finally
            mblnSaving = False
        End Try

        Application.DoEvents()

    End Function

    ''' <summary>
    ''' Compares the data panel's controls against their loaded values. The password is tracked
    ''' separately, because it never appears in those controls.
    ''' </summary>
    Private Function DataChanged() As Boolean

        mblnChanged = Fennofen_DataChanged(pnlData, "")

        If mblnChanged Then
            Return True
        Else
            'Don't compare the encrypted password
            Return mblnChangedPassword
        End If

    End Function

    ''' <summary>
    ''' In Add mode, picking a validated FMA user copies that user's description into the login
    ''' name. It also copies it into the full name when the name is empty or still equals the old
    ''' login, so a name the user typed is kept. Any password is cleared and the Password button
    ''' disabled; clearing the combo re-enables the button.
    ''' </summary>
    Private Sub tjcboFMAUsers_Validated(sender As Object, e As EventArgs) Handles tjcboFMAUsers.Validated

        Try

            If mMode = modFennofen.ContactFormOpenMode.cfomAdd Then
                'Add mode ONLY as these user details cannot be changed from the Edit screen
                If tjcboFMAUsers.SelectedValue Is Nothing Then
                    'A FMA User has not been entered
                    btnPassword.Enabled = True
                Else
                    'A FMA User has been entered
                    If tjcboFMAUsers.FMAValidated Then
                        'Default the Temporary and Full name to the FMA User's name
                        'Check if a Title has already been entered before over-writing it
                        If tjtxtName.Text.Length = 0 Or _
                            StrComp(tjtxtName.Text, tjtxtFennofenUser.Text, CompareMethod.Text) = 0 Then
                            'Defaults the Title to the FMA User
                            tjtxtName.Text = tjcboFMAUsers.FMADescription
                        End If
                        tjtxtFennofenUser.Text = tjcboFMAUsers.FMADescription
                    End If
                    'Clear the Password if they change the FMA User
                    mstrPassword = ""
                    btnPassword.Enabled = False
                End If
            End If

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)
        End Try

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub mfAddEditPasswordPopup_SaveSuccessful(Pwd As String) Handles mfAddEditPasswordPopup.SaveSuccessful
        'The password has been set by this procedure
        If Pwd.Length > 0 Then
            mstrPassword = Pwd
            mblnChangedPassword = True
            If mblnPromptForNewPassword Then
                ' Resumes the Save that PromptNewPassword paused. This time mstrPassword is set,
                ' so validation passes through to SaveData.
                btnSave_Click(Me, Nothing)
            End If
        End If
    End Sub

    Private Sub mfAddEditPasswordPopup_Closed(sender As Object, e As EventArgs) Handles mfAddEditPasswordPopup.Closed
        Me.Enabled = True
    End Sub

    Private Sub mfAddEditPasswordPopup_CancelClose() Handles mfAddEditPasswordPopup.CancelClose
        ' A cancelled popup ends the pending Save, so a later password entry will not trigger a
        ' save by itself.
        mblnPromptForNewPassword = False
    End Sub

End Class
