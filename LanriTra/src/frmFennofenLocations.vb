''' <summary>
''' Dialog that shows one address through ucFennofenAddress; the caller must call Updated with a mode
''' and id before showing it, and may listen for SaveSuccessful.
''' </summary>
Public Class frmFennofenLocations

#Region "Constants"
    Private Const Table_Name As String = "ADDRESSES"
    Private Const Table_Name2 As String = "ADDRESS_DETAILS"
#End Region

#Region "Events"
    ''' <summary>
    ''' Raised once per Save click that gets past validation, carrying the address key; for a new
    ''' address this is the key assigned during SaveData, not the 0 passed to Updated.
    ''' </summary>
    Event SaveSuccessful(Id As Integer)
#End Region

#Region "Variables"
    ''' <summary>
    ''' Set only after a save click passes validation, so FormClosing skips the discard prompt when
    ''' the form then closes itself.
    ''' </summary>
    Private mblnUpdated As Boolean = False
    Private mblnSaving As Boolean = False
    ''' <summary>
    ''' Zero means a new address with no ADDRESSES row yet; SaveData replaces it with the new key.
    ''' </summary>
    Private mintAddressId As Integer = 0
    Private mMode As ContactFormOpenMode
    Private mDB As clsFennofenDBHandler
#End Region

#Region "Constructors"
#End Region

#Region "Properties"
    ''' <summary>
    ''' Company number of the current user, stamped only on newly added addresses.
    ''' </summary>
    Friend ReadOnly Property ZENVIVIACompany As String
        Get
            Return gApp.CurrentFMAUser.Company.Number
        End Get
    End Property

    ''' <summary>
    ''' Caption for every message box here; AccessibleName gains the mode suffix in Updated, so
    ''' titles read, for example, "ZENVIVIA-Fennofen [Location Edit]".
    ''' </summary>
    Friend ReadOnly Property Title As String
        Get
            Return "ZENVIVIA-Fennofen" & " [" & AccessibleName & "]"
        End Get
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' Sets up the form for the mode and loads the address into ucFennofenAddress; AddressId is written
    ''' back from the form's copy at the end.
    ''' </summary>
    Friend Sub Updated(Mode As ContactFormOpenMode, ByRef AddressId As Integer)
        ' Records how far setup got; the failure message and exception data carry this number, so
        ' "(4)" means loading the address failed.
        Dim lintStep As Integer = 0

        Try

            SetBackColour(Me, Nothing)
            lintStep = 1
            mMode = Mode
            mintAddressId = AddressId

            lintStep = 2
            Fennofen_SetLabels(Me.pnlButtons, modLanguage.TextSuffixes.tsColon)
            Me.Text = LGS("fennofenLocation", "Location")

            lintStep = 3
            ' Enquiry mode hides Save, clears AcceptButton so Enter cannot save, turns Cancel into
            ' Close and makes the panel read-only.
            If mMode = ContactFormOpenMode.cfomEnquiry Then

                AccessibleName = AccessibleName & " Enquiry"
                Me.Text &= " - " & LGS("fennofenEnquiry", "Enquiry")

                AcceptButton = Nothing
                btnSave.Visible = False
                btnCancel.Text = LGS("cmdClose", "Close")

                Fennofen_DisablePanel(pnlData, False)
                Me.ucFennofenAddress.Editable = False

            Else
                Me.ucFennofenAddress.Editable = True
                If mMode = ContactFormOpenMode.cfomAdd Then

                    AccessibleName = AccessibleName & " Add"
                    Me.Text &= " - " & LGS("fennofenAdd", "Add")

                ElseIf mMode = ContactFormOpenMode.cfomEdit Then

                    AccessibleName = AccessibleName & " Edit"
                    Me.Text &= " - " & LGS("fennofenEdit", "Edit")

                End If
            End If

            lintStep = 4
            ucFennofenAddress.Title = Title
            ucFennofenAddress.RefreshData(Mode, AddressId)

            lintStep = 5
            AddressId = mintAddressId

        Catch lexcError As Exception
            ' The mode is always added, even when the failure came before it was set at step 1;
            ' the id and step are added only when non-zero.
            lexcError.Data.Add("TJ_Mode", mMode)
            If AddressId > 0 Then lexcError.Data.Add("TJ_Id", AddressId)
            If lintStep > 0 Then lexcError.Data.Add("TJ_Step", lintStep)
            MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise") & " (" & lintStep & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, exMsg:=lexcError)
            Exit Sub
        End Try

    End Sub

    Private Sub Me_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Or evaluates both change flags; Changed covers the name and notes, Changed2 covers the
        ' address lines.
        If mblnUpdated = False _
                    AndAlso (Me.ucFennofenAddress.Changed = True _
                    Or Me.ucFennofenAddress.Changed2 = True) Then

            ' Combining YesNo with Button2 makes No the default, so pressing Enter keeps the form
            ' open with the edits.
            If MsgBoxTJ(LGS("msgCancelConfirm", "Are you sure you want to cancel these changes ?"),
                           CType(MessageBoxButtons.YesNo + MessageBoxDefaultButton.Button2, MessageBoxButtons),
                           MessageBoxIcon.Exclamation,
                           Title) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If

        End If

    End Sub

    Private Sub btnSave_Click(sender As Object, e As System.EventArgs) Handles btnSave.Click
        Dim lstrInvalid As String = ""

        Try
            ' Validation failure leaves the form open with the message from ucFennofenAddress, and
            ' nothing is written.
            If ucFennofenAddress.ValidData(lstrInvalid) = False Then
                MsgBoxTJ(lstrInvalid, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                ucFennofenAddress.Focus()
                Exit Sub
            End If

            ' When nothing changed, no database work happens, but the event is still raised and
            ' the form still closes.
            If ucFennofenAddress.DataChanged = True Then
                If SaveData() = False Then Exit Sub
            End If

            mblnUpdated = True

            RaiseEvent SaveSuccessful(mintAddressId)

            Me.Close()

        Catch lexcError As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, exMsg:=lexcError)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Writes ADDRESSES, then ADDRESS_DETAILS, inside one transaction; the header goes first
    ''' because a new address needs its key from NewKeyId before its detail row can reference it
    ''' through ADDRESS_ID.
    ''' </summary>
    Private Function SaveData() As Boolean
        Dim lintStep As Integer = 0
        Dim lintUpdateId As Integer = 0
        Dim lintNewVersion As Integer = 0
        Dim lenmUpdateType As UpdateLogTypes

        If mblnSaving Then Return False
        mblnSaving = True
        mDB = New clsFennofenDBHandler

        Try
            lintStep = 1
            mDB.Begin()

            lintStep = 10
            If Me.ucFennofenAddress.Changed = True Then
                lintStep = 2
                ' Called before each table's field list so that each UpdateData gets only that
                ' table's columns.
                mDB.ResetData()

                lintStep = 3
                With ucFennofenAddress.tjtxtName
                    ' Column names come from each control's AccessibleName, so renaming that
                    ' property changes which column is written.
                    mDB.SetData(.AccessibleName, .Text)
                End With
                lintStep = 4
                With ucFennofenAddress.tjtxtNotes
                    mDB.SetData(.AccessibleName, .Text)
                End With

                ' New addresses also get company, active status and company type, and are logged
                ' as new; existing ones are logged as modified against their id.
                If mintAddressId = 0 Then

                    lintStep = 5
                    mDB.SetData("COMPANY", ZENVIVIACompany)
                    mDB.SetData("STATUS", FennofenStatuses.stFENNOFENActive)
                    mDB.SetData("TYPE", FennofenAddressTypes.atCompany)

                    lintStep = 6
                    lintUpdateId = mDB.GetUpdateId(Table_Name, UpdateLogTypes.ultNew)

                Else

                    lintStep = 7
                    lintUpdateId = mDB.GetUpdateId(Table_Name, UpdateLogTypes.ultModified, mintAddressId)

                End If

                mDB.SetData("UPDATE_ID", lintUpdateId)

                lintStep = 8
                mDB.UpdateData(Table_Name, mintAddressId, 0, UpdateLogTypes.ultModified)

                System.Windows.Forms.Application.DoEvents()

                lintStep = 9
                If mintAddressId = 0 Then mintAddressId = mDB.NewKeyId
            End If

            ' Address lines are never updated in place; each change inserts a new ADDRESS_DETAILS
            ' row with the next version.
            If Me.ucFennofenAddress.Changed2 = True Then

                lintStep = 10
                mDB.ResetData()
                lintStep = 11
                With ucFennofenAddress.tjtxtAddress_1
                    mDB.SetData(.AccessibleName, .Text)
                End With

                lintStep = 12
                With ucFennofenAddress.tjtxtAddress_2
                    mDB.SetData(.AccessibleName, .Text)
                End With

                lintStep = 13
                With ucFennofenAddress.tjtxtAddress_3
                    mDB.SetData(.AccessibleName, .Text)
                End With

                lintStep = 14
                With ucFennofenAddress.tjtxtAddress_4
                    mDB.SetData(.AccessibleName, .Text)
                End With

                lintStep = 15
                With ucFennofenAddress.tjtxtPostcode
                    mDB.SetData(.AccessibleName, .Text)
                End With

                lintStep = 16
                With ucFennofenAddress.tjtxtTown
                    mDB.SetData(.AccessibleName, .Text)
                End With

                lintStep = 17
                With ucFennofenAddress.tjcboCountry
                    mDB.SetData(.AccessibleName, .SelectedValue)
                End With


                lintStep = 18
                mDB.SetData("ADDRESS_ID", mintAddressId)

                lintStep = 19
                ' Example: an address loaded at version 3 is saved as version 4, with update log
                ' text "Ver 4".
                lintNewVersion = Me.ucFennofenAddress.Version + 1
                mDB.SetData("VERSION", lintNewVersion)

                lintStep = 20
                lintUpdateId = mDB.GetUpdateId(Table_Name2, UpdateLogTypes.ultNew, mintAddressId, "Ver " & lintNewVersion)
                mDB.SetData("UPDATE_ID", lintUpdateId)

                lintStep = 21
                mDB.UpdateData(Table_Name2, mintAddressId, lintNewVersion, lenmUpdateType)

                System.Windows.Forms.Application.DoEvents()
            End If

            lintStep = 22
            mDB.Commit()

            SaveData = True

        Catch lexcError As Exception
            ' Rollback undoes both tables, so a failure in the details step also discards the
            ' header written earlier; SaveData then returns False, since it was never set to True.
            mDB.Rollback()
            If mintAddressId > 0 Then lexcError.Data.Add("TJ_Id", mintAddressId)
            If lintStep > 0 Then lexcError.Data.Add("TJ_Step", lintStep)
            If Not mDB Is Nothing Then mDB.SetExData(lexcError)
            MsgBoxTJ(LGS("msgFailSave", "Unable to save data"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, exMsg:=lexcError)
            Exit Function
        Finally
            mblnSaving = False
        End Try

        System.Windows.Forms.Application.DoEvents()

    End Function

    ''' <summary>
    ''' Closing goes through FormClosing, which asks before discarding unsaved changes.
    ''' </summary>
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
#End Region

End Class
