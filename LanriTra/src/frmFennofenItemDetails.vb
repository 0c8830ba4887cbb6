''' <summary>
''' Lets a user add, edit or view one purchasing item together with one of its supplier links. The
''' caller first calls Updated to set the mode and ids, load the combos and fill both panels from
''' the ITEMS and ITEM_SUPPLIERS rows; the form is then shown. Save runs DataChanged, which sets the
''' two change flags, then ValidData, then SaveData, which writes the item and the supplier link in
''' one transaction before raising SaveSuccessful. While a popup list is open, the popup's events
''' feed picked values back into the combos.
''' </summary>
Public Class frmFennofenItemDetails
    ''' <summary>
    ''' Table written for the item panel; passed to both GetUpdateId and UpdateData so the log entry
    ''' and the row refer to the same table.
    ''' </summary>
    Private Const Table_Name As String = "ITEMS"
    ''' <summary>
    ''' Table written for the supplier panel, keyed by item id and supplier id together.
    ''' </summary>
    Private Const Table_Name2 As String = "ITEM_SUPPLIERS"

    ''' <summary>
    ''' Set only by DataChanged: mblnChanged is true when the item panel differs, mblnChanged2 when
    ''' the supplier panel does; SaveData writes only the parts whose flag is set.
    ''' </summary>
    Private mblnChanged As Boolean = False
    Private mblnChanged2 As Boolean = False
    ''' <summary>
    ''' Set after a save click, so FormClosing no longer asks to discard changes.
    ''' </summary>
    Private mblnUpdated As Boolean = False
    Private mblnSaving As Boolean = False
    ''' <summary>
    ''' True when the form opened without a supplier id, so the supplier row must be inserted rather
    ''' than modified and a supplier is required.
    ''' </summary>
    Private mblnAddSupp As Boolean = False

    ''' <summary>
    ''' Zero until the item exists; after an insert SaveData replaces it with the new key so the
    ''' supplier row can refer to it.
    ''' </summary>
    Private mintItemId As Integer = 0
    ''' <summary>
    ''' Taken from the supplier combo during validation and passed back through SaveSuccessful.
    ''' </summary>
    Private mintSupplierId As Integer = 0

    Private mMode As ContactFormOpenMode
    Private mDB As clsFennofenDBHandler

    ''' <summary>
    ''' Held WithEvents so its SaveSuccessful and Closed events reach this form; each popup click
    ''' replaces it with a new instance.
    ''' </summary>
    Private WithEvents mfPopupLists As frmFennofenPopupLists

    ''' <summary>
    ''' Raised after Save, even when nothing changed in Edit mode, carrying the item id and supplier
    ''' id as they stand after the save.
    ''' </summary>
    Public Event SaveSuccessful(ByVal Id As Integer, ByVal SupplierId As Integer)

    ''' <summary>
    ''' Current user's company number; scopes every lookup, the description uniqueness check and new
    ''' item rows.
    ''' </summary>
    Friend ReadOnly Property ZENVIVIACompany As String
        Get
            Return gApp.CurrentFMAUser.Company.Number
        End Get
    End Property

    ''' <summary>
    ''' Message box caption: a fixed prefix with the accessible name in brackets, e.g. ending in
    ''' "[Items Edit]" once Edit mode has appended " Edit" to "Items".
    ''' </summary>
    Friend ReadOnly Property Title As String
        Get
            Return "ZENVIVIA-Fennofen [" & AccessibleName & "]"
        End Get
    End Property

    ''' <summary>
    ''' Prepares the form before it is shown; ItemId and SupplierId are ByRef and are written back
    ''' at the end. Returns False for an unknown mode, for a missing item row, or after an error has
    ''' already been reported here.
    ''' </summary>
    Friend Function Updated(ByVal Mode As ContactFormOpenMode, ByRef ItemId As Integer, ByRef SupplierId As Integer) As Boolean
        ' Recorded before each stage so a failure message and the exception data say how far setup
        ' got.
        Dim iStep As Integer = 0
        Dim strSQL As String = ""

        Try

            SetBackColour(Me)
            mDB = New clsFennofenDBHandler

            iStep = 1
            mMode = Mode
            mintItemId = ItemId
            mintSupplierId = SupplierId
            ' A zero supplier id means the supplier half of the form is for a new link.
            mblnAddSupp = (SupplierId = 0)

            iStep = 2
            Fennofen_SetLabels(pnlData, TextSuffixes.tsColon)
            Fennofen_SetLabels(pnlData2, TextSuffixes.tsColon)
            Fennofen_SetLabels(pnlButtons, TextSuffixes.tsColon)

            iStep = 3
            ' Enquiry hides Save, clears AcceptButton so Enter does not trigger it, and disables
            ' both data panels.
            If mMode = ContactFormOpenMode.cfomEnquiry Then
                AccessibleName &= " Enquiry"
                Me.Text &= " - " & LGS("fennofenEnquiry", "Enquiry")
                AcceptButton = Nothing
                btnSave.Visible = False
                btnCancel.Text = LGS("cmdClose", "Close")
                Fennofen_DisablePanel(pnlData, False)
                Fennofen_DisablePanel(pnlData2, False)

            ElseIf mMode = ContactFormOpenMode.cfomAdd Then
                AccessibleName &= " Add"
                Me.Text &= " - " & LGS("fennofenAdd", "Add")

            ElseIf mMode = ContactFormOpenMode.cfomEdit Then
                AccessibleName &= " Edit"
                Me.Text &= " - " & LGS("fennofenEdit", "Edit")

            Else
                Return False

            End If

            iStep = 4
            ' In Add mode suppliers already linked to mintItemId are dropped from the list before
            ' it is loaded.
            Dim dtSuppliers As DataTable = GetFennofenSuppliers(ZENVIVIACompany, True).ToTable
            If mMode = ContactFormOpenMode.cfomAdd Then
                mDB.ResetData()
                mDB.SetData("@ITEM_Id", mintItemId)
                Dim dvExcludeSups As DataView = mDB.GetView("SELECT SUPPLIER_ID FROM FENNOFEN.ITEM_SUPPLIERS WHERE ITEM_Id = ?")
                For Each drv As DataRowView In dvExcludeSups
                    ' Walks backwards so a deleted row cannot shift rows still to be compared.
                    For iRow = dtSuppliers.Rows.Count - 1 To 0 Step -1
                        ' The list's CODE column is matched against the stored SUPPLIER_ID.
                        If dtSuppliers.Rows(iRow).Item("CODE") = drv.Item(0) Then
                            dtSuppliers.Rows(iRow).Delete()
                        End If
                    Next
                Next
            End If
            tjcboSupplier.LoadCombo(ZENVIVIACompany, , dtSuppliers)
            tjcboSupplier.AllowPopup = True

            ' Account is display only; the supplier Validated handler fills it.
            EnableControl(tjtxtAccount, False)

            iStep = 5
            tjcboItemType.LoadCombo(ZENVIVIACompany, , GetFennofenItemTypes.ToTable)

            iStep = 6
            tjcboExpenseType.LoadCombo(ZENVIVIACompany, , GetFennofenExpenseTypes(ZENVIVIACompany).ToTable)
            tjcboExpenseType.AllowPopup = True

            iStep = 7
            tjcboSupplierApprovedCurrency.LoadCombo(ZENVIVIACompany)

            ' An existing item fills the item panel; when only a supplier link is being added
            ' (SupplierId 0), the item fields are locked so just the link can be entered.
            If ItemId > 0 Then
                iStep = 8
                strSQL = "Select * From FENNOFEN.ITEMS Where Item_ID = ?"
                mDB.ResetData()
                mDB.SetData("@Item_ID", ItemId)
                Dim dtData As DataTable = mDB.GetView(strSQL).ToTable

                If dtData IsNot Nothing Then
                    If dtData.Rows.Count > 0 Then
                        iStep = 9
                        Fennofen_SetControls(pnlData, dtData)
                        iStep = 10
                        If SupplierId = 0 Then
                            Fennofen_EnableControl(tjtxtDescription, False)
                            Fennofen_EnableControl(tjcboItemType, False)
                            Fennofen_EnableControl(tjcboExpenseType, False)
                        End If
                    Else
                        'Return False and display error on Parent form.
                        Return False
                    End If
                Else
                    'Return False and display error on Parent form.
                    Return False
                End If
            Else
                iStep = 11
                Fennofen_SetControls(pnlData, Nothing)
            End If

            If SupplierId > 0 Then
                iStep = 12
                ' Joins SUPPLIERS to bring in ACCOUNT alongside the link row so Fennofen_SetControls
                ' can fill the read-only account box.
                strSQL = "Select I.*, S.ACCOUNT From FENNOFEN.ITEM_SUPPLIERS I Join FENNOFEN.SUPPLIERS S ON I.Supplier_Id=S.Supplier_Id Where I.Item_ID = ? And I.Supplier_Id = ?"
                mDB.ResetData()
                mDB.SetData("@Item_ID", ItemId)
                mDB.SetData("@Supplier_Id", SupplierId)
                Dim dtData As DataTable = mDB.GetView(strSQL).ToTable

                If dtData IsNot Nothing Then
                    If dtData.Rows.Count > 0 Then
                        iStep = 13
                        Fennofen_SetControls(pnlData2, dtData)
                        iStep = 14
                        ' Once an existing link is loaded its supplier cannot be changed, since it
                        ' is half of the row's key.
                        If tjcboSupplier.SelectedValue IsNot Nothing Then EnableControl(tjcboSupplier, False)
                    End If
                End If
            Else
                iStep = 15
                Fennofen_SetControls(pnlData2, Nothing)
            End If

            iStep = 16
            ' Without price-approval rights the approved currency and price stay locked whatever
            ' the supplier's currency rule allows later.
            If Not FennofenUser.UserCanMaintain(clsFennofenUser.UserMaintenance.umItems_Approve_Prices) Then
                EnableControl(tjcboSupplierApprovedCurrency, False)
                EnableControl(tjnumSupplierApprovedPrice, False)
            End If

            iStep = 17
            ' Focus goes to the first editable field: the description, or the supplier when the
            ' item fields were locked.
            If Not tjtxtDescription.ReadOnly Then
                tjtxtDescription.SetFocus()
            Else
                tjcboSupplier.SetFocus()
            End If

            iStep = 18
            ItemId = mintItemId
            SupplierId = mintSupplierId

            Return True

        Catch ex As Exception
            ' The mode, ids and step go into the exception data, and the step also appears in the
            ' message, e.g. "(12)" when the supplier-link query fails.
            ex.Data.Add("TJ_Mode", mMode)
            If ItemId > 0 Then ex.Data.Add("TJ_Id", ItemId)
            If SupplierId > 0 Then ex.Data.Add("TJ_Id2", SupplierId)
            If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
            MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise") & " (" & iStep & ")",,, Title,,, ex)
        End Try

        Return False

    End Function

#Region "Events"
    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' AndAlso skips the change check after a save; otherwise any difference in either panel
        ' asks before closing, and No (the default button) keeps the form open.
        If Not mblnUpdated AndAlso DataChanged() Then
            If MsgBoxTJ(LGS("msgCancelConfirm", "Are you sure you want To cancel these changes ?"), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, , Title) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim iStep As Integer = 0

        Try
            ' Or rather than OrElse makes DataChanged run every time, so the change flags SaveData
            ' reads are fresh even in Add mode.
            If DataChanged() Or mMode = ContactFormOpenMode.cfomAdd Then
                If ValidData(iStep) Then
                    If Not SaveData() Then Return
                Else
                    Return
                End If
            End If

            ' Reached also when Edit mode has no changes, so the caller is still told the ids and
            ' the form closes without a prompt.
            mblnUpdated = True
            RaiseEvent SaveSuccessful(mintItemId, mintSupplierId)
            Me.Close()

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".",,, Title, , , ex)
        End Try
    End Sub

    ''' <summary>
    ''' When a supplier is picked, its ACCOUNT fills the account box and its currency rule is
    ''' applied; clearing the supplier clears the account.
    ''' </summary>
    Private Sub tjcboSupplier_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjcboSupplier.Validated
        If tjcboSupplier.SelectedValue IsNot Nothing Then
            tjtxtAccount.Text = tjcboSupplier.GetFMAValue2("ACCOUNT")
            FilterCurrencies()
        Else
            tjtxtAccount.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Applies the chosen supplier's CURRENCY_CODE: "99" leaves the currency to the user if
    ''' allowed, "00" forces the company home currency, any other value is looked up by SHORT_CODE
    ''' and forced when found, otherwise cleared and left to the user if allowed.
    ''' </summary>
    Private Sub FilterCurrencies()
        If tjcboSupplier.SelectedValue IsNot Nothing AndAlso tjcboSupplier.FMAValidated Then
            Dim strCannedCur As String = tjcboSupplier.GetFMAValue2("CURRENCY_CODE")
            If strCannedCur.Equals("99") Then
                EnableControl(tjcboSupplierApprovedCurrency, FennofenUser.UserCanMaintain(clsFennofenUser.UserMaintenance.umItems_Approve_Prices))
            ElseIf strCannedCur.Equals("00") Then
                tjcboSupplierApprovedCurrency.SelectedValue = GetCompanyHomeCurrency(ZENVIVIACompany)
                EnableControl(tjcboSupplierApprovedCurrency, False)
            Else
                Dim dv As DataView = GetFennofenCurrencies(ZENVIVIACompany)
                ' Single quotes are doubled so a code such as O'X becomes the filter literal
                ' 'O''X'.
                dv.RowFilter = "SHORT_CODE = '" & strCannedCur.Replace("'", "''") & "'"
                If dv.Count > 0 Then
                    tjcboSupplierApprovedCurrency.SelectedValue = dv(0).Item("CODE")
                    EnableControl(tjcboSupplierApprovedCurrency, False)
                Else
                    tjcboSupplierApprovedCurrency.SelectedValue = DBNull.Value
                    EnableControl(tjcboSupplierApprovedCurrency, FennofenUser.UserCanMaintain(clsFennofenUser.UserMaintenance.umItems_Approve_Prices))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clearing the currency reapplies the supplier's rule so a fixed currency cannot be left
    ''' empty.
    ''' </summary>
    Private Sub tjcboSupplierApprovedCurrency_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjcboSupplierApprovedCurrency.Validated
        If tjcboSupplierApprovedCurrency.SelectedValue Is Nothing Then
            FilterCurrencies()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Selects the value chosen or created in the popup in the combo that opened it.
    ''' </summary>
    Private Sub mfPopupLists_SaveSuccessful(ByVal Id As Object, ByVal List As frmFennofenPopupLists.ListTypes) Handles mfPopupLists.SaveSuccessful
        If Id IsNot Nothing Then
            If List = frmFennofenPopupLists.ListTypes.ltExpTypes Then
                tjcboExpenseType.SelectedValue = Id

            ElseIf List = frmFennofenPopupLists.ListTypes.ltSuppliers Then
                tjcboSupplier.SelectedValue = Id

            End If
        End If
    End Sub

    ''' <summary>
    ''' Undoes the disabling done in PopupClicked and releases the popup.
    ''' </summary>
    Private Sub mfPopupLists_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles mfPopupLists.Closed
        Me.Enabled = True
        mfPopupLists.Dispose()
    End Sub

    ''' <summary>
    ''' Shared by the expense-type and supplier combos; the sender decides which list opens and
    ''' which value starts as current.
    ''' </summary>
    Private Sub PopupClicked(ByVal sender As Object) Handles tjcboExpenseType.PopupClicked, tjcboSupplier.PopupClicked
        Dim dv As DataView
        Dim oCurrentId As Object
        Dim eType As frmFennofenPopupLists.ListTypes

        Try
            dv = Nothing
            oCurrentId = Nothing

            If sender.Equals(tjcboExpenseType) Then
                dv = GetFennofenExpenseTypes(ZENVIVIACompany)
                With tjcboExpenseType
                    .SetFocus()
                    If .SelectedValue IsNot Nothing Then oCurrentId = .SelectedValue
                End With
                eType = frmFennofenPopupLists.ListTypes.ltExpTypes

            ElseIf sender.Equals(tjcboSupplier) Then
                ' Unlike the Add-mode list in Updated, this view is not filtered by existing
                ' links.
                dv = GetFennofenSuppliers(ZENVIVIACompany, True) ' All Suppliers so new suppliers can be added
                With tjcboSupplier
                    .SetFocus()
                    If .SelectedValue IsNot Nothing Then oCurrentId = .SelectedValue
                End With
                eType = frmFennofenPopupLists.ListTypes.ltSuppliers

            End If

            mfPopupLists = New frmFennofenPopupLists
            mfPopupLists.AccessibleDescription = Me.Text
            mfPopupLists.Initialised(eType, oCurrentId, , , dv)
            ' This form stays disabled while the popup is open, so values cannot change underneath
            ' it; mfPopupLists_Closed enables it again.
            Me.Enabled = False
            mfPopupLists.Show(Me)

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".",,, Title, , , ex)
        End Try
    End Sub
#End Region

#Region "Data Functions"
    ''' <summary>
    ''' Checks fields in screen order and stops at the first failure, showing a message and focusing
    ''' that field; iStep is ByRef so the caller can see how far checking got. Read-only fields are
    ''' skipped, and as a side effect mintSupplierId is set from the combo.
    ''' </summary>
    Private Function ValidData(ByRef iStep As Integer) As Boolean
        Dim strSql As String = ""

        iStep = 1
        If Not tjtxtDescription.ReadOnly Then
            If tjtxtDescription.Text.Trim.Length = 0 Then
                MsgBoxTJ(LGS("msgFieldReqd", "%1 Is required.", , lblDescription.Text.Replace(":", "")),,, Title)
                tjtxtDescription.SetFocus()
                Return False
            End If
            iStep = 2
            ' Description must be unique among active items of the same company; when editing, the
            ' item's own row is excluded by id.
            strSql = "SELECT COUNT(ITEM_ID) FROM FENNOFEN.ITEMS WHERE ITEM_DESC = ? AND STATUS = ? AND COMPANY = ?"
            If mintItemId > 0 Then
                strSql &= " AND ITEM_ID <> ?"
            End If
            mDB.ResetData()
            mDB.SetData("@Item_Desc", tjtxtDescription.Text.Trim)
            mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)
            mDB.SetData("@Company", ZENVIVIACompany)
            If mintItemId > 0 Then
                mDB.SetData("@Item_Id", mintItemId)
            End If
            If CNullInt(mDB.GetField(strSql)) > 0 Then
                MsgBoxTJ(LGS("msgFieldUnique", "%1 must be unique.", , lblDescription.Text.Replace(":", "")),,, Title)
                tjtxtDescription.SetFocus()
                Return False
            End If
        End If

        iStep = 3
        If Not tjcboItemType.ReadOnly Then
            If tjcboItemType.Text.Trim.Length = 0 Then
                MsgBoxTJ(LGS("msgFieldReqd", "%1 Is required.", , lblType.Text.Replace(":", "")),,, Title)
                tjcboItemType.SetFocus()
                Return False
            End If
            iStep = 4
            If Not tjcboItemType.FMAValidated Then
                MsgBoxTJ(LGS("msgFieldInvalid", "%1 Is invalid.", , lblType.Text.Replace(":", "")),,, Title)
                tjcboItemType.SetFocus()
                Return False
            End If
        End If

        iStep = 5
        If Not tjcboExpenseType.ReadOnly Then
            If tjcboExpenseType.Text.Trim.Length = 0 Then
                MsgBoxTJ(LGS("msgFieldReqd", "%1 Is required.", , lblExpenseType.Text.Replace(":", "")),,, Title)
                tjcboExpenseType.SetFocus()
                Return False
            End If

            iStep = 6
            If Not tjcboExpenseType.FMAValidated Then
                MsgBoxTJ(LGS("msgFieldInvalid", "%1 Is invalid.", , lblExpenseType.Text.Replace(":", "")),,, Title)
                tjcboExpenseType.SetFocus()
                Return False
            End If

        End If

        iStep = 7
        ' A chosen supplier must be valid and, for an existing item, not already linked to it.
        If Not tjcboSupplier.ReadOnly Then
            If tjcboSupplier.SelectedValue IsNot Nothing Then
                If Not tjcboSupplier.FMAValidated Then
                    MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", , LGS("fennofenSupplier", "Supplier")),,, Title)
                    tjcboSupplier.SetFocus()
                    Return False
                End If
                If mintItemId > 0 Then
                    iStep = 9
                    strSql = "SELECT COUNT(SUPPLIER_ID) FROM FENNOFEN.ITEM_SUPPLIERS WHERE ITEM_Id = ? AND SUPPLIER_ID = ?"
                    mDB.ResetData()
                    mDB.SetData("@ITEM_Id", mintItemId)
                    mDB.SetData("@SUPPLIER_ID", tjcboSupplier.SelectedValue)
                    If CNullInt(mDB.GetField(strSql)) > 0 Then
                        MsgBoxTJ(LGS("msgFieldUnique", "%1 must be unique.", , LGS("fennofenSupplier", "Supplier")),,, Title)
                        tjcboSupplier.SetFocus()
                        Return False
                    End If
                End If
                mintSupplierId = tjcboSupplier.SelectedValue
            Else
                mintSupplierId = 0
                iStep = 10
                ' With no supplier, entering a currency or price, or being in add-supplier mode,
                ' makes the supplier required.
                If tjcboSupplierApprovedCurrency.Text.Trim.Length > 0 Or Not tjnumSupplierApprovedPrice.ValueIsDbNull Or mblnAddSupp Then
                    MsgBoxTJ(LGS("msgFieldReqd", "%1 Is required.", , LGS("fennofenSupplier", "Supplier")),,, Title)
                    tjcboSupplier.SetFocus()
                    Return False
                End If
            End If
        End If

        iStep = 11
        ' An empty currency passes; only typed text must be a valid entry.
        If Not tjcboSupplierApprovedCurrency.ReadOnly AndAlso tjcboSupplierApprovedCurrency.Text.Trim.Length > 0 Then
            If Not tjcboSupplierApprovedCurrency.FMAValidated Then
                MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", , LGS("fennofenCurrency", "Currency")),,, Title)
                tjcboSupplierApprovedCurrency.SetFocus()
                Return False
            End If

        End If

        Return True
    End Function
    ''' <summary>
    ''' Writes the item first, then the supplier link, inside one transaction on a new handler; any
    ''' failure rolls both back and reports the ids and step. The item must go first because a new
    ''' item's key is needed as ITEM_ID in the link row.
    ''' </summary>
    Private Function SaveData() As Boolean
        Dim iStep As Integer = 0
        Dim iUpdateId As Integer = 0
        Dim eLogType As UpdateLogTypes

        If mblnSaving Then Return False
        mblnSaving = True
        mDB = New clsFennofenDBHandler
        Try
            iStep = 1
            mDB.Begin()

            'Update Item
            If mblnChanged Then
                iStep = 2
                mDB.ResetData()

                With tjtxtDescription
                    iStep = 3
                    mDB.SetData(.AccessibleName, .Text)
                    ' The code is the first 20 characters of the description, trimmed: "Stainless
                    ' steel bolts M8" gives "Stainless steel bolt".
                    mDB.SetData("ITEM_CODE", Strings.Left(.Text, 20).Trim)
                End With

                iStep = 4
                With tjcboItemType
                    mDB.SetData(.AccessibleName, .SelectedValue)
                End With

                iStep = 5
                With tjcboExpenseType
                    mDB.SetData(.AccessibleName, .SelectedValue)
                End With

                ' A new item also gets the company and active status; the update id is logged as
                ' new, or as a change to mintItemId.
                If mintItemId = 0 Then
                    iStep = 6
                    mDB.SetData("COMPANY", ZENVIVIACompany)
                    mDB.SetData("STATUS", FennofenStatuses.stFENNOFENActive)  'Adding a record - FENNOFEN ENABLED
                    iStep = 7
                    iUpdateId = mDB.GetUpdateId(Table_Name, UpdateLogTypes.ultNew)
                Else
                    iStep = 8
                    iUpdateId = mDB.GetUpdateId(Table_Name, UpdateLogTypes.ultModified, mintItemId)
                End If

                mDB.SetData("UPDATE_ID", iUpdateId)
                iStep = 9
                mDB.UpdateData(Table_Name, mintItemId)

                Application.DoEvents()

                iStep = 10
                If mintItemId = 0 Then
                    ' NewKeyId is read right after the insert so the supplier row below can use
                    ' the new item id.
                    mintItemId = mDB.NewKeyId
                End If
            End If

            If mblnChanged2 Then
                iStep = 11
                mDB.ResetData()

                iStep = 12
                With tjtxtSupplierCode
                    mDB.SetData(.AccessibleName, .Text)
                End With

                iStep = 13
                With tjcboSupplierApprovedCurrency
                    ' The currency is written only when the price control is editable, since both
                    ' are locked together for users without price-approval rights.
                    If Not tjnumSupplierApprovedPrice.ReadOnly Then
                        mDB.SetData(.AccessibleName, .SelectedValue)
                    End If
                End With

                iStep = 14
                With tjnumSupplierApprovedPrice
                    If Not .ReadOnly Then
                        mDB.SetData(.AccessibleName, .Value)
                    End If
                End With

                ' A new link needs both key columns and is logged as new; an existing one is
                ' updated by item and supplier id.
                If mblnAddSupp Then
                    iStep = 15
                    With tjcboSupplier
                        mDB.SetData(.AccessibleName, .SelectedValue)
                    End With
                    iStep = 16
                    mDB.SetData("ITEM_ID", mintItemId)
                    mDB.SetData("SUPPLIER_ID", mintSupplierId)
                    eLogType = UpdateLogTypes.ultNew
                Else
                    eLogType = UpdateLogTypes.ultModified
                End If


                iStep = 17
                ' The log entry names the item id and adds the supplier id as text, e.g. "Sup Id
                ' 42".
                iUpdateId = mDB.GetUpdateId(Table_Name2, eLogType, mintItemId, "Sup Id " & mintSupplierId)
                mDB.SetData("UPDATE_ID", iUpdateId)
                iStep = 18
                mDB.UpdateData(Table_Name2, mintItemId, mintSupplierId, eLogType)

                Application.DoEvents()
            End If

            iStep = 19
            mDB.Commit()
            Return True

        Catch ex As Exception
            mDB.Rollback()

            If mintItemId > 0 Then
                ex.Data.Add("TJ_Id", mintItemId)
            End If
            If mintSupplierId > 0 Then
                ex.Data.Add("TJ_Id2", mintSupplierId)
            End If
            If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
            If mDB IsNot Nothing Then mDB.SetExData(ex)
            MsgBoxTJ(LGS("msgFailSave", "Unable to save data"), , , Title,,, ex)
        Finally
            mblnSaving = False
        End Try

        Application.DoEvents()

    End Function
#End Region

    ''' <summary>
    ''' Recomputes both change flags from the panels' controls, and SaveData relies on them, so it
    ''' must run before each save.
    ''' </summary>
    Private Function DataChanged() As Boolean
        mblnChanged = Fennofen_DataChanged(pnlData)
        mblnChanged2 = Fennofen_DataChanged(pnlData2)
        Return (mblnChanged Or mblnChanged2)

    End Function

End Class
