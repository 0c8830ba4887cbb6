''' <summary>
''' Edits one supplier's purchasing settings and its optional purchase-order address, then writes
''' them to the SUPPLIERS, ADDRESSES and ADDRESS_DETAILS tables. The caller must call Updated before
''' showing the form: it stores the mode and keys, fills the lookup combos, loads the supplier row
''' and the account address, and sets up the address control. Saving runs from btnSave_Click through
''' DataChanged and ValidData to SaveData, which writes in one transaction, then raises
''' SaveSuccessful and closes. The fields mDB, mintSupplierId, mintAddressId and mblnChanged are
''' shared across these methods. DataChanged must run before SaveData, because it sets mblnChanged
''' and SaveData reads it.
''' </summary>
Public Class frmFennofenSupplierDetails
    Const Table_Name As String = "SUPPLIERS"
    Const Table_Name2 As String = "ADDRESSES"
    Const Table_Name3 As String = "ADDRESS_DETAILS"

    ''' <summary>
    ''' Only DataChanged sets this, and SaveData reads it to decide whether to write the SUPPLIERS
    ''' row, so it holds stale data unless DataChanged has just run.
    ''' </summary>
    Private mblnChanged As Boolean = False    ' indicates if the data on main (SUPPLIER) form has changed
    ''' <summary>
    ''' Set only after the save path finishes in btnSave_Click, so FormClosing does not ask about
    ''' discarding changes on the Close that follows.
    ''' </summary>
    Private mblnUpdated As Boolean = False
    Private mblnSaving As Boolean = False
    Private mintSupplierId As Integer = 0     ' Primary Key of FENNOFEN.SUPPLIERS
    Private mintAddressId As Integer = 0      ' ID of the address in FENNOFEN.ADDRESSES, FENNOFEN.ADDRESS_DETAILS
    ''' <summary>
    ''' Filled from the caller, then replaced by the ACCOUNT column when an existing supplier is
    ''' loaded; used to build the account lookup key and, with dots removed, the ACCOUNT value of a
    ''' new supplier.
    ''' </summary>
    Private mstrAccountNo As String = ""
    ''' <summary>
    ''' Read from ACCOUNT_NAME in the account lookup and passed on to ucFennofenAddress.RefreshData;
    ''' stays empty if that lookup finds no row.
    ''' </summary>
    Private mstrAccountName As String = ""
    Private mMode As ContactFormOpenMode
    ''' <summary>
    ''' Created in Updated and replaced by a fresh handler in SaveData, so the save transaction
    ''' never runs on the handler used for the earlier lookups.
    ''' </summary>
    Private mDB As clsFennofenDBHandler
    ''' <summary>
    ''' Carries mintSupplierId, which after a successful add holds the newly created key.
    ''' </summary>
    Event SaveSuccessful(Id As Integer)

#Region "Defaults"

#Region "Properties"

    ''' <summary>
    ''' The current user's company number, used as the company parameter in every lookup and as the
    ''' prefix of the account key.
    ''' </summary>
    Friend ReadOnly Property ZENVIVIACompany() As String
        Get
            Return gApp.CurrentFMAUser.Company.Number
        End Get
    End Property

    ''' <summary>
    ''' Updated appends the mode (Enquiry, Add or Edit) to AccessibleName before it sets
    ''' ucFennofenAddress.Title, so the title passed to the address control includes the mode.
    ''' </summary>
    Friend ReadOnly Property Title() As String
        Get
            Return "ZENVIVIA-Fennofen [" & Me.AccessibleName & "]"
        End Get
    End Property

#End Region


#End Region

#Region "Subs & Functions"
#Region "A to P"

    ' ( Subroutine : Updated                  )
    ' (............................................................)
    ' ( Initialisation.                          .)
    ' (............................................................)
    ' ( Parameters :   Mode, SupplierId, AccountNo               .)
    ' ( Returns    :   Nothing                                   .)
    ' (............................................................)
    Friend Sub Updated(ByVal Mode As ContactFormOpenMode, ByRef SupplierId As Integer, Optional ByVal AccountNo As String = "")

        ' iStep records the stage reached; the Catch block adds it to the exception data and shows
        ' it in the failure message.
        Dim iStep As Integer = 0
        Dim sSQL As String = ""
        Dim dt As DataTable
        Dim newColor As Color

        Try
            SetBackColour(Me, newColor)

            mDB = New clsFennofenDBHandler

            '(0) General

            iStep = 1
            mMode = Mode
            ' SupplierId is ByRef, but Updated never changes mintSupplierId, so the value written
            ' back at the end equals the one passed in.
            mintSupplierId = SupplierId
            mstrAccountNo = AccountNo

            '(1) Labels
            iStep = 2
            Fennofen_SetLabels(Me.pnlData, TextSuffixes.tsColon)
            Fennofen_SetLabels(Me.pnlButtons, TextSuffixes.tsColon)

            '(2) Form Mode
            iStep = 3
            ' Enquiry mode makes the form read-only: Save is hidden and no longer the accept
            ' button, Cancel becomes Close, and the panel and address control are disabled.
            If mMode = ContactFormOpenMode.cfomEnquiry Then
                Me.AccessibleName = Me.AccessibleName & " Enquiry"
                Me.Text = Me.Text & " - " & LGS("fennofenEnquiry", "Enquiry")
                Me.AcceptButton = Nothing
                Me.btnSave.Visible = False
                Me.btnCancel.Text = LGS("cmdClose", "Close")
                Call Fennofen_DisablePanel(pnlData, False)
                Me.ucFennofenAddress.Editable = False
            ElseIf mMode = ContactFormOpenMode.cfomAdd Then
                Me.AccessibleName = Me.AccessibleName & " Add"
                Me.Text = Me.Text & " - " & LGS("fennofenAdd", "Add")
            ElseIf mMode = ContactFormOpenMode.cfomEdit Then
                Me.AccessibleName = Me.AccessibleName & " Edit"
                Me.Text = Me.Text & " - " & LGS("fennofenEdit", "Edit")
            End If

            '(7) Combos (lookup data)

            ' Expense Types
            iStep = 4
            ' The three lookup combos are filled before the stored values are applied below.
            tjcboExpenseType.LoadCombo(ZENVIVIACompany, , GetFennofenExpenseTypes(ZENVIVIACompany).ToTable)

            ' SA Codes
            iStep = 5
            ' Only notes of the supplier special-authorisation type are offered as SA codes.
            tjcboSACode.LoadCombo(ZENVIVIACompany, , GetFennofenNotes(ZENVIVIACompany, New FennofenNoteTypes() {FennofenNoteTypes.ntSpecialAuthorisationCode_Supplier}).ToTable)

            ' Status
            iStep = 6
            tjcboStatus.LoadCombo(ZENVIVIACompany, , GetFennofenStatus(0).ToTable)

            '(7) Set Values

            If mMode <> ContactFormOpenMode.cfomAdd Then
                ' Edit and Enquiry load the existing row by SUPPLIER_ID; if no row comes back, the
                ' controls keep their initial state and mintAddressId stays 0, so no PO address is
                ' shown.
                iStep = 7
                sSQL = "SELECT * FROM FENNOFEN.SUPPLIERS WHERE SUPPLIER_ID = ?"
                mDB.ResetData()
                mDB.SetData("@SUPPLIER_ID", SupplierId)
                dt = mDB.GetView(sSQL).ToTable
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then

                    iStep = 8
                    Fennofen_SetControls(Me.pnlData, dt)
                    iStep = 9
                    mstrAccountNo = CNullStr(dt.Rows(0).Item("ACCOUNT"))
                    ' A non-zero address ID below marks the PO address as existing, which locks
                    ' the checkbox.
                    mintAddressId = CNullInt(dt.Rows(0).Item("ADDRESS_ID"))
                End If
            Else
                iStep = 10
                ' Add mode has no row to apply, so the panel gets its starting values and Status
                ' defaults to Active.
                Fennofen_SetControls(Me.pnlData)
                iStep = 11
                tjcboStatus.Text = LGS("fennofenStatusActive", "Active")
                ' Tag keeps the default status value so that ValidData can restore it if Status is
                ' blanked or given an invalid entry.
                tjcboStatus.Tag = tjcboStatus.SelectedValue
            End If

            iStep = 12
            ' Builds the full name and address from Name_Address plus the MASAS records '11' and
            ' '12'; ISNULL turns a missing record into an empty string so the whole sum does not
            ' become null.
            sSQL = "SELECT E.Name_Address + " & _
                                  " ISNULL((Select Masas_Data From EUROBS.MASAS" & _
                                    " Where MASAS_REC_NUMBER = '11' and EUROBS.MASAS.G01_DBKEY = E.G01_DBKEY),'') + " & _
                                  " ISNULL((Select Masas_Data From EUROBS.MASAS" & _
                                    " Where MASAS_REC_NUMBER = '12' and EUROBS.MASAS.G01_DBKEY = E.G01_DBKEY),'') FULL_NAME_ADDRESS," & _
                   " E.POSTCODE, E.COUNTRY, E.ACCOUNT_NAME" & _
                   " FROM EUROBS.ESPG01 E" & _
                   " WHERE G01_DBKey = ?"

            mDB.ResetData()
            ' The key is company, then account, then "00"; for example company "01" and account
            ' "1234" give "01123400".
            mDB.SetData("@Account", ZENVIVIACompany & mstrAccountNo & "00")
            dt = mDB.GetView(sSQL).ToTable

            ' With no matching account, the account address box stays empty and the account name
            ' stays blank.
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then

                iStep = 13
                tjtxtAccountAddress.Text = DecodedNameAddress(GetCharTrans(CNullStr(dt.Rows(0).Item("FULL_NAME_ADDRESS")), False), ZENVIVIACompany, , GetCharTrans(CNullStr(dt.Rows(0).Item("POSTCODE")), False), , , , , , , , ":", GetCharTrans(CNullStr(dt.Rows(0).Item("COUNTRY")), False))
                mstrAccountName = GetCharTrans(CNullStr(dt.Rows(0).Item("ACCOUNT_NAME")), False)

            End If

            iStep = 14

            ucFennofenAddress.Title = Title
            ' The address control receives the form's mode, so in Enquiry it also shows the
            ' address read-only.
            ucFennofenAddress.RefreshData(Mode, mintAddressId, mstrAccountName)

            ' An existing PO address keeps the box ticked and locked so it cannot be cleared; with
            ' no address, the address control stays read-only until the box is ticked (see
            ' chkPOAddress_Click).
            If mintAddressId > 0 Then
                chkPOAddress.Checked = True
                chkPOAddress.Enabled = False
                tjcboExpenseType.SetFocus()
            Else
                ucFennofenAddress.Editable = False
                chkPOAddress.Focus()
            End If

            '(25) That's all, folks !

            iStep = 15

            SupplierId = mintSupplierId

        Catch exCode As Exception
            ' Context is added to the exception before it is shown, so the message carries the
            ' mode, the keys and the step that failed.
            exCode.Data.Add("TJ_Mode", mMode)
            If SupplierId > 0 Then exCode.Data.Add("TJ_Id", SupplierId)
            If AccountNo.Length > 0 Then exCode.Data.Add("TJ_Ac", AccountNo)
            If iStep > 0 Then exCode.Data.Add("TJ_Step", iStep)
            MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise") & " (" & iStep & ")", , , Title, , , exCode)
        End Try

    End Sub

    ''' <summary>
    ''' Runs for every close, including Cancel, the window's close box and the Close at the end of a
    ''' save; answering No keeps the form open with its edits.
    ''' </summary>
    Private Sub Me_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' check if data has changed and close without saving data

        If Not mblnUpdated Then
            If DataChanged() Then
                ' YesNo and Button2 are combined into one argument, so No is the default and
                ' pressing Enter keeps the form open.
                If MsgBoxTJ(LGS("msgCancelConfirm", "Are you sure you want To cancel these changes ?"), MessageBoxButtons.YesNo + MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Title) = DialogResult.No Then
                    e.Cancel = True
                End If
            End If
        End If

    End Sub

    Private Sub chkPOAddress_Click(sender As Object, e As EventArgs) Handles chkPOAddress.Click
        ' When an existing address has locked the checkbox, editability is left as Updated set it.
        If chkPOAddress.Enabled Then
            ucFennofenAddress.Editable = chkPOAddress.Checked
        End If
    End Sub

#End Region

#Region "Q to Z"

    ''' <summary>
    ''' With no change outside Add mode, validation and saving are skipped, but SaveSuccessful is
    ''' still raised and the form closes; Add mode always validates and saves.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim iStep As Integer = 0

        Try
            '(/) Check if the data has changed
            '(/) Data has changed; verify it
            If DataChanged() Or mMode = ContactFormOpenMode.cfomAdd Then
                ' iStep is passed ByRef so that an exception thrown inside ValidData reports its
                ' stage here.
                If ValidData(iStep) Then
                    If Not SaveData() Then
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
            End If

            ' Set before Close so FormClosing skips the unsaved-changes prompt.
            mblnUpdated = True
            RaiseEvent SaveSuccessful(mintSupplierId)

            Me.Close()

        Catch exCode As Exception
            If iStep > 0 Then exCode.Data.Add("TJ_Step", iStep)
            ' Takes the button's caption and removes the ampersand mnemonic, so "&Save" reads
            ' "Save".
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", , , Title, , , exCode)
        End Try

    End Sub

    ''' <summary>
    ''' Checks run in order: PO address, expense type, SA code, then status. The first failure shows
    ''' a message, focuses the control and returns False. If data changed, expense type and SA code
    ''' are then checked against the database, and an entry not found there is cleared rather than
    ''' rejected.
    ''' </summary>
    Private Function ValidData(ByRef iStep As Integer) As Boolean

        Dim sMessage As String = ""
        Dim sSQL As String = ""
        Dim dt As DataTable

        iStep = 1
        ' The address is only checked when the PO address box is ticked.
        If chkPOAddress.Checked Then
            If Not ucFennofenAddress.ValidData(sMessage) Then
                MsgBoxTJ(sMessage, , , Title)
                ucFennofenAddress.Focus()
                Return False
            End If
        End If

        iStep = 3
        ' A blank expense type is allowed; only a non-blank entry must be a validated combo value.
        If tjcboExpenseType.Text.Trim.Length > 0 AndAlso (Not tjcboExpenseType.FMAValidated) Then
            sMessage = LGS("msgFieldInvalid", "%1 Is invalid.", , lblExpenseType.Text.Replace(":", ""))
            MsgBoxTJ(sMessage, , , Title)
            tjcboExpenseType.SetFocus()
            Return False
        End If

        iStep = 4
        If tjcboSACode.Text.Trim.Length > 0 AndAlso (Not tjcboSACode.FMAValidated) Then
            sMessage = LGS("msgFieldInvalid", "%1 Is invalid.", , lblSpecialAuthorisation.Text.Replace(":", ""))
            MsgBoxTJ(sMessage, , , Title)
            tjcboSACode.SetFocus()
            Return False
        End If

        iStep = 5
        ' Status never fails validation: a blank or invalid entry falls back to the value in Tag
        ' (the Active value in Add mode).
        If Not tjcboStatus.ReadOnly Then
            If tjcboStatus.Text.Trim.Length > 0 Then
                If Not tjcboStatus.FMAValidated Then
                    tjcboStatus.SelectedValue = tjcboStatus.Tag
                End If
            Else
                tjcboStatus.SelectedValue = tjcboStatus.Tag
            End If
        End If

        iStep = 6

        ' Calling DataChanged again also refreshes mblnChanged after the status reset above, which
        ' SaveData depends on.
        If DataChanged() Then

            iStep = 7
            If tjcboExpenseType.Text.Trim.Length > 0 Then
                ' Counts active expense types with this ID in the user's company.
                sSQL = "Select Count(Expense_Type_Id) From FENNOFEN.EXPENSE_TYPES" _
                                     & " Where Expense_Type_Id = ?" _
                                     & " And Status = 1" _
                                     & " And Company = ?"

                mDB.ResetData()
                mDB.SetData("@Expense_Type_Id", tjcboExpenseType.SelectedValue)
                mDB.SetData("@Company", ZENVIVIACompany)
                dt = mDB.GetView(sSQL).ToTable

                ' An expense type that no longer exists or is no longer active is cleared, so the
                ' save goes ahead without it.
                If dt Is Nothing OrElse dt.Rows.Count = 0 OrElse CNullInt(dt.Rows(0).Item(0)) = 0 Then
                    tjcboExpenseType.SelectedValue = Nothing
                End If
            End If


            'SA CODES
            iStep = 8
            If tjcboSACode.Text.Trim.Length > 0 Then
                'SA CODES
                sSQL = "Select Count(Note_Id) From FENNOFEN.NOTES" _
                         & " Where Short_Code = ?" _
                         & " And Note_Type In " _
                         & "(Select Note_Type From FENNOFEN.Type_Notes Where Group_By =2)" _
                         & " And Status = 1" _
                         & " And Company = ?"

                ' Same pattern as the expense type: an SA code with no active matching note is
                ' cleared instead of blocking the save.
                mDB.ResetData()
                mDB.SetData("@Short_Code", tjcboSACode.SelectedValue)
                mDB.SetData("@Company", ZENVIVIACompany)
                dt = mDB.GetView(sSQL).ToTable

                If dt Is Nothing OrElse dt.Rows.Count = 0 OrElse CNullInt(dt.Rows(0).Item(0)) = 0 Then
                    tjcboSACode.SelectedValue = Nothing
                End If
            End If
        End If

        ' Reset on success so later failures in btnSave_Click are not tagged with a ValidData
        ' stage.
        iStep = 0
        Return True

    End Function

    ''' <summary>
    ''' Writes ADDRESSES first, then ADDRESS_DETAILS, then SUPPLIERS, because the later rows need
    ''' the address key created first. Everything runs in one transaction, committed only after all
    ''' steps succeed. On any exception everything is rolled back, an error is shown and False is
    ''' returned.
    ''' </summary>
    Private Function SaveData() As Boolean

        Dim iStep As Integer = 0
        Dim nId As Integer = 0
        Dim nResult As Integer = 0
        Dim nNewAddrId As Integer = 0
        Dim iVersion As Integer = 0
        Dim ulType As UpdateLogTypes

        If mblnSaving Then Return False
        mblnSaving = True
        mDB = New clsFennofenDBHandler

        Try
            iStep = 1
            mDB.Begin()

            ' The address tables are only touched when the PO address box is ticked.
            If chkPOAddress.Checked Then

                If ucFennofenAddress.Changed Then

                    iStep = 2
                    mDB.ResetData()
                    iStep = 3
                    With ucFennofenAddress.tjtxtName
                        ' Column names come from each control's AccessibleName, so renaming one
                        ' changes which column is written.
                        mDB.SetData(.AccessibleName, .Text)
                    End With
                    iStep = 4
                    With ucFennofenAddress.tjtxtNotes
                        mDB.SetData(.AccessibleName, .Text)
                    End With

                    ' A new address also gets company, active status and supplier type, and its
                    ' update log entry is recorded as new; an existing one is logged as modified
                    ' under its ID.
                    If mintAddressId = 0 Then

                        iStep = 5
                        mDB.SetData("COMPANY", ZENVIVIACompany)
                        mDB.SetData("STATUS", FennofenStatuses.stFENNOFENActive)
                        mDB.SetData("TYPE", FennofenAddressTypes.atSupplier)

                        iStep = 6
                        nResult = mDB.GetUpdateId(Table_Name2, UpdateLogTypes.ultNew)
                    Else
                        iStep = 7
                        nResult = mDB.GetUpdateId(Table_Name2, UpdateLogTypes.ultModified, mintAddressId)
                    End If

                    mDB.SetData("UPDATE_ID", nResult)

                    iStep = 8
                    ' With mintAddressId 0 this creates the row; the new key is then read from
                    ' NewKeyId below.
                    mDB.UpdateData(Table_Name2, mintAddressId, 0, UpdateLogTypes.ultModified)

                    Application.DoEvents()

                    iStep = 9
                    If mintAddressId = 0 Then
                        mintAddressId = mDB.NewKeyId
                        ' nNewAddrId forces the SUPPLIERS write below so that the new address is
                        ' linked even if no supplier field changed.
                        nNewAddrId = mintAddressId
                    End If

                End If

                If ucFennofenAddress.Changed2 Then

                    iStep = 10
                    mDB.ResetData()
                    iStep = 11
                    With ucFennofenAddress.tjtxtAddress_1
                        mDB.SetData(.AccessibleName, .Text)
                    End With
                    iStep = 12
                    With ucFennofenAddress.tjtxtAddress_2
                        mDB.SetData(.AccessibleName, .Text)
                    End With
                    iStep = 13
                    With ucFennofenAddress.tjtxtAddress_3
                        mDB.SetData(.AccessibleName, .Text)
                    End With
                    iStep = 14
                    With ucFennofenAddress.tjtxtAddress_4
                        mDB.SetData(.AccessibleName, .Text)
                    End With
                    iStep = 15
                    With ucFennofenAddress.tjtxtPostcode
                        mDB.SetData(.AccessibleName, .Text)
                    End With
                    iStep = 16
                    With ucFennofenAddress.tjtxtTown
                        mDB.SetData(.AccessibleName, .Text)
                    End With
                    iStep = 17
                    With ucFennofenAddress.tjcboCountry
                        mDB.SetData(.AccessibleName, .SelectedValue)
                    End With

                    iStep = 18
                    mDB.SetData("ADDRESS_ID", mintAddressId)

                    ' Each saved change adds a detail row with the next version; for example,
                    ' current version 3 is saved as version 4 under the same ADDRESS_ID.
                    iVersion = ucFennofenAddress.Version + 1
                    mDB.SetData("VERSION", iVersion)

                    iStep = 19
                    nResult = mDB.GetUpdateId(Table_Name3, UpdateLogTypes.ultNew, mintAddressId, iVersion)

                    mDB.SetData("UPDATE_ID", nResult)

                    iStep = 20
                    mDB.UpdateData(Table_Name3, mintAddressId, iVersion, ulType)

                    Application.DoEvents()
                End If
            End If

            ' The supplier row is written when panel data changed, when a new address must be
            ' linked, or always in Add mode.
            If mblnChanged Or nNewAddrId > 0 Or mMode = ContactFormOpenMode.cfomAdd Then
                iStep = 21
                mDB.ResetData()

                iStep = 22
                With tjcboExpenseType
                    mDB.SetData(.AccessibleName, .SelectedValue)
                End With
                iStep = 23
                With tjcboSACode
                    mDB.SetData(.AccessibleName, .SelectedValue)
                End With
                iStep = 24
                With tjcboStatus
                    mDB.SetData(.AccessibleName, .SelectedValue)
                End With
                iStep = 25
                With chkCanOnlyDeliverItems
                    ' The checkbox is stored as 1 or 0.
                    If .Checked Then
                        mDB.SetData(.AccessibleName, 1)
                    Else
                        mDB.SetData(.AccessibleName, 0)
                    End If
                End With

                ' A new supplier also gets company, account and any address key; for example
                ' account "12.345" is stored as "12345".
                If mintSupplierId = 0 Then

                    iStep = 26
                    mDB.SetData("COMPANY", ZENVIVIACompany)
                    mDB.SetData("ACCOUNT", mstrAccountNo.Replace(".", ""))
                    If mintAddressId > 0 Then mDB.SetData("ADDRESS_ID", mintAddressId)

                    iStep = 27
                    nResult = mDB.GetUpdateId(Table_Name, UpdateLogTypes.ultNew)
                Else
                    ' For an existing supplier, ADDRESS_ID is only written when a new address was
                    ' created here, so an existing link is left unchanged.
                    If nNewAddrId > 0 Then
                        mDB.SetData("ADDRESS_ID", nNewAddrId)
                    End If
                    iStep = 28
                    nResult = mDB.GetUpdateId(Table_Name, UpdateLogTypes.ultModified, mintSupplierId)
                End If

                mDB.SetData("UPDATE_ID", nResult)

                iStep = 29
                mDB.UpdateData(Table_Name, mintSupplierId, 0, UpdateLogTypes.ultModified)

                Application.DoEvents()

                iStep = 30
                ' After inserting, the new supplier key is read from NewKeyId so that
                ' btnSave_Click can raise it in SaveSuccessful.
                If mintSupplierId = 0 Then
                    mintSupplierId = mDB.NewKeyId
                End If
            End If

            iStep = 31
            mDB.Commit()

            SaveData = True

        Catch exCode As Exception

            ' Undoes every write made in this transaction, across all three tables.
            mDB.Rollback()

            If mintSupplierId > 0 Then exCode.Data.Add("TJ_Id", mintSupplierId)
            If mintAddressId > 0 Then exCode.Data.Add("TJ_Id2", mintAddressId)
            If nNewAddrId > 0 Then mintAddressId = 0

            If iStep > 0 Then exCode.Data.Add("TJ_Step", iStep)

            If mDB IsNot Nothing Then
                mDB.SetExData(exCode, "TJ")
            End If

            MsgBoxTJ(LGS("msgFailSave", "Unable to save data"), , , Title, , , exCode)

        Finally
            mblnSaving = False
        End Try

        ' SaveData is only set to True after Commit, so every failure path returns the default
        ' False.
        Application.DoEvents()

    End Function

    ' ( Function   : DataChanged              )
    ' (............................................................)
    ' ( Detect change in data on the form.       .)
    ' (............................................................)
    ' ( Parameters :   NIL                                       .)
    ' ( Returns    :   False ~ No change                         .)
    ' (            :   True  ~ Change made to data               .)
    ' (............................................................)
    Private Function DataChanged() As Boolean

        ' mblnChanged covers only the main panel; the two address flags count only while the PO
        ' address box is ticked.
        mblnChanged = Fennofen_DataChanged(Me.pnlData)

        If mblnChanged Then
            Return True
        Else
            If chkPOAddress.Checked Then
                If ucFennofenAddress.Changed Then
                    Return True
                Else
                    Return ucFennofenAddress.Changed2
                End If
            End If
        End If

        Return False

    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing raises FormClosing, which asks for confirmation if there are unsaved changes.
        Me.Close()
    End Sub


#End Region
#End Region
End Class
