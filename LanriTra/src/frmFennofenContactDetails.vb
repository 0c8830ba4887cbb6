''' <summary>
''' Lets a caller view, add or edit one supplier contact in a modal-style dialog. The caller must
''' call Updated first: it stores the mode and ids, adjusts captions and buttons, and loads the
''' existing row into the data panel. Save runs validation and then SaveData, which writes the text
''' boxes to the table in a transaction with an update-log id, then raises SaveSuccessful and
''' closes. mblnChanged is shared state: DataChanged sets it and SaveData reads it to decide whether
''' to write anything. mblnUpdated lets FormClosing skip the discard-changes prompt after Save.
''' </summary>
Public Class frmFennofenContactDetails

    ''' <summary>
    ''' Used for the update log and the write; the load query in Updated names the table itself, so
    ''' both must change together.
    ''' </summary>
    Private Const Table_Name As String = "SUPPLIER_CONTACTS"

    ''' <summary>
    ''' Last result of DataChanged; stays False until DataChanged has run.
    ''' </summary>
    Private mblnChanged As Boolean = False
    Private mblnUpdated As Boolean = False
    Private mblnSaving As Boolean = False

    ''' <summary>
    ''' Zero means the row does not exist yet, so SaveData inserts and then reads back the new key.
    ''' </summary>
    Private mintContactId As Integer = 0
    Private mintSupplierId As Integer = 0

    Private mMode As ContactFormOpenMode
    Private mDB As clsFennofenDBHandler

    Friend ReadOnly Property ZENVIVIACompany As String
        Get
            Return gApp.CurrentFMAUser.Company.Number
        End Get
    End Property

    ''' <summary>
    ''' Follows AccessibleName, which Updated extends with the mode, e.g. "Contact" becomes
    ''' "ZENVIVIA-Fennofen [Contact Edit]".
    ''' </summary>
    Friend ReadOnly Property Title As String
        Get
            Return "ZENVIVIA-Fennofen [" & Me.AccessibleName & "]"
        End Get
    End Property

    Public Event SaveSuccessful(ByVal Id As Integer)

    ''' <summary>
    ''' ContactId is written back on success; it keeps the passed value because nothing here changes
    ''' it. The mode suffix is appended to AccessibleName and Text, so each call adds another
    ''' suffix.
    ''' </summary>
    Friend Sub Updated(ByVal Mode As ContactFormOpenMode, ByRef ContactId As Integer, Optional ByVal SupplierId As Integer = 0)

        Dim iStep As Integer = 0

        Dim strSQL As String = ""
        Dim dtData As DataTable

        Try

            SetBackColour(Me, Nothing)

            mDB = New clsFennofenDBHandler

            iStep = 1

            Me.mMode = Mode
            Me.mintContactId = ContactId
            Me.mintSupplierId = SupplierId

            iStep = 2

            Fennofen_SetLabels(Me.pnlData, TextSuffixes.tsColon)
            Fennofen_SetLabels(Me.pnlButtons, TextSuffixes.tsColon)

            iStep = 3
            ' Enquiry mode is read-only: Save is hidden, Enter no longer triggers it, and the data
            ' panel is disabled.
            If mMode = ContactFormOpenMode.cfomEnquiry Then
                Me.AccessibleName &= " Enquiry"
                Me.Text &= " - " & LGS("fennofenEnquiry", "Enquiry")
                Me.AcceptButton = Nothing

                Me.btnSave.Visible = False

                Me.btnCancel.Text = LGS("cmdClose", "Close")

                Fennofen_DisablePanel(Me.pnlData, False)

            ElseIf mMode = ContactFormOpenMode.cfomAdd Then
                Me.AccessibleName &= " Add"
                Me.Text &= " - " & LGS("fennofenAdd", "Add")
            ElseIf mMode = ContactFormOpenMode.cfomEdit Then
                Me.AccessibleName &= " Edit"
                Me.Text &= " - " & LGS("fennofenEdit", "Edit")
            End If

            If Me.mMode <> ContactFormOpenMode.cfomAdd Then

                iStep = 4
                ' The positional "?" is bound from the single parameter set below, so ResetData
                ' must clear any earlier parameters first.
                strSQL = "Select * From FENNOFEN.SUPPLIER_CONTACTS Where SUPPLIER_CONTACT_ID = ?"

                Me.mDB.ResetData()
                Me.mDB.SetData("@Contact_ID", ContactId)

                dtData = Me.mDB.GetView(strSQL).ToTable
                ' A missing row leaves the controls empty without an error.
                If dtData IsNot Nothing AndAlso dtData.Rows.Count > 0 Then

                    iStep = 5
                    Fennofen_SetControls(Me.pnlData, dtData)

                End If

            Else
                iStep = 6
                ' Add mode fills the panel with no data table, which sets the controls to their
                ' empty state.
                Fennofen_SetControls(Me.pnlData, Nothing)
            End If

            iStep = 7
            Me.tjtxtName.SetFocus()

            iStep = 8
            ContactId = mintContactId


        Catch ex As Exception

            ' Every error path, including load failures, rolls back and shows the save-failure
            ' message with the step reached.
            Me.mDB.Rollback()

            If ContactId > 0 Then ex.Data.Add("TJ_Id", ContactId)
            If SupplierId > 0 Then ex.Data.Add("TJ_Id2", SupplierId)
            If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
            If Me.mDB IsNot Nothing Then Me.mDB.SetExData(ex)

            MsgBoxTJ(LGS("msgFailSave", "Unable to save data"), MessageBoxButtons.OK, MessageBoxIcon.Warning, Me.Title, , , ex)

        End Try

        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Closing without a completed save asks before losing edits; answering No keeps the form open.
    ''' </summary>
    Private Sub Me_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'Catch the case where the user has not updated the form successfully
        'And data has changed
        If mblnUpdated = False Then
            If Me.DataChanged Then
                If MsgBoxTJ(LGS("msgCancelConfirm", "Are you sure you want to cancel these changes ?"), MessageBoxButtons.YesNo Or MessageBoxDefaultButton.Button2, MessageBoxIcon.Warning, Me.Title) = Windows.Forms.DialogResult.No Then
                    e.Cancel = True
                End If
            End If
        End If


    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click

        Dim iStep As Integer = 0

        Try

            ' Or, not OrElse, makes DataChanged run even in add mode, so mblnChanged is up to date
            ' before SaveData reads it.
            If (DataChanged() Or mMode = ContactFormOpenMode.cfomAdd) Then


                If Me.ValidData(iStep) Then
                    If Not SaveData() Then Exit Try
                Else
                    Exit Try
                End If

            End If

            'Ensure the form can close
            Me.mblnUpdated = True

            ' Also reached when an edit had no changes, which closes the form without any database
            ' write.
            RaiseEvent SaveSuccessful(Me.mintContactId)

            Me.Close()

        Catch ex As Exception

            If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me.Title, , , ex)

        End Try

    End Sub

    ''' <summary>
    ''' iStep reports which check was running to the caller's error handler; it is reset to zero
    ''' after all checks pass.
    ''' </summary>
    Private Function ValidData(ByRef iStep As Integer) As Boolean

        iStep = 1
        If Me.tjtxtName.Text.Trim.Length = 0 Then
            MsgBoxTJ(LGS("msgFieldReqd", "%1 Is required.", , Me.lblName.Text.Replace(": ", "")), MessageBoxButtons.OK, MessageBoxIcon.Warning, Me.Title)
            Me.tjtxtName.SetFocus()
            Return False
        End If

        iStep = 2
        ' An empty e-mail is allowed; only non-blank text is checked for format.
        If Me.tjtxtEmail.Text.Trim.Length > 0 AndAlso ValidEmail(Me.tjtxtEmail.Text.Trim) = False Then
            MsgBoxTJ(LGS("msgFieldInvalid", "%1 Is invalid.", , Me.lblEmail.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Warning, Me.Title)
            Me.tjtxtEmail.SetFocus()
            Return False
        End If

        iStep = 0
        Return True


    End Function

    ''' <summary>
    ''' Returns True after commit; on an exception the catch shows a message and the function falls
    ''' through, returning the default False.
    ''' </summary>
    Private Function SaveData() As Boolean

        Dim iStep As Integer = 0
        Dim UpdateId As Integer = 0

        If mblnSaving Then Return False
        mblnSaving = True
        Me.mDB = New clsFennofenDBHandler

        Try

            iStep = 1
            mDB.Begin()

            ' When nothing changed, the transaction is opened and committed with no write.
            If mblnChanged Then

                iStep = 2
                mDB.ResetData()

                iStep = 3
                With Me.tjtxtName
                    ' Each column name comes from the text box's AccessibleName (FULL_NAME, PHONE
                    ' and so on), so renaming one in the designer changes the column written.
                    mDB.SetData(.AccessibleName, .Text)
                End With

                iStep = 4
                With Me.tjtxtPhone
                    mDB.SetData(.AccessibleName, .Text)
                End With

                iStep = 5
                With Me.tjtxtExtension
                    mDB.SetData(.AccessibleName, .Text)
                End With

                iStep = 6
                With Me.tjtxtMobile
                    mDB.SetData(.AccessibleName, .Text)
                End With

                iStep = 7
                With Me.tjtxtEmail
                    mDB.SetData(.AccessibleName, .Text)
                End With

                If Me.mintContactId = 0 Then
                    'New record
                    iStep = 8
                    ' Only inserts set the owning supplier and the active status; an edit never
                    ' changes them.
                    mDB.SetData("SUPPLIER_ID", Me.mintSupplierId)
                    mDB.SetData("STATUS", FennofenStatuses.stFENNOFENActive)

                    iStep = 9
                    UpdateId = mDB.GetUpdateId(Table_Name, UpdateLogTypes.ultNew)
                Else
                    'Existing record
                    iStep = 10
                    UpdateId = mDB.GetUpdateId(Table_Name, UpdateLogTypes.ultModified, Me.mintContactId)
                End If

                mDB.SetData("UPDATE_ID", UpdateId)

                iStep = 11
                Me.mDB.UpdateData(Table_Name, Me.mintContactId, 0)
                Application.DoEvents()

                iStep = 12
                'Get primary key of the new row
                If Me.mintContactId = 0 Then Me.mintContactId = mDB.NewKeyId

            End If

            iStep = 13
            mDB.Commit()

            Return True

        Catch ex As Exception

            Me.mDB.Rollback()
            If Me.mintContactId > 0 Then ex.Data.Add("TJ_Id", Me.mintContactId)
            If Me.mintSupplierId > 0 Then ex.Data.Add("TJ_Id2", Me.mintSupplierId)
            If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
            If Me.mDB IsNot Nothing Then Me.mDB.SetExData(ex)

            MsgBoxTJ(LGS("msgFailSave", "Unable to save data"), MessageBoxButtons.OK, MessageBoxIcon.Warning, Me.Title, , , ex)

        Finally
            mblnSaving = False
        End Try

        Application.DoEvents()


    End Function

    Private Function DataChanged() As Boolean

        ' Compares the panel's controls with what Fennofen_SetControls loaded and caches the result
        ' for SaveData.
        mblnChanged = Fennofen_DataChanged(Me.pnlData)
        Return mblnChanged

    End Function

    ''' <summary>
    ''' Closing goes through FormClosing, which asks for confirmation if edits are pending.
    ''' </summary>
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

End Class
