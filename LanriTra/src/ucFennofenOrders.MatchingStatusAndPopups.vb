Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports C1.Win.C1Report
Imports System.Drawing.Printing
Imports C1.C1Excel

Partial Public Class ucFennofenOrders
        Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Lets staff move the order selected in fgData to its next invoice-matching status, and fill
    ''' the filter combos by picking from popup lists. PopulateSetMatchingStatus reads the selected
    ''' row's status and invoice columns. From them it decides which next status
    ''' tjcboSetMatchingStatus offers, and whether pnlSetMatchingStatus is shown at all.
    ''' btnSetStatus_Click passes the chosen status and its note text to SetStatus, which updates
    ''' the order, inserts the note and links the two in one transaction; the click handler then
    ''' records the order Id and refreshes the grid. For the combos, PopupClicked opens a
    ''' frmFennofenPopupLists loaded with that list's rows and the combo's current value, and
    ''' mfFennofenPopupList_SaveSuccessful writes the picked Id back into the combo for that list type.
    ''' </summary>
    Public Delegate Sub HeaderChangeEventHandler(ByVal Text As String)
    Public Delegate Sub StatusChangeEventHandler(ByVal Text As String)
    Public Delegate Sub AcceptButtonEventHandler(ByVal btn As Button)
    Public Delegate Sub CancelButtonEventHandler(ByVal btn As Button)

    Friend Enum mEnquiries As Integer
        poEnquiry = 1
        poLineAnalysis = 2
        poNotInvoiced = 4
        poHousekeeping = 5
    End Enum

    Private Sub btnStop_MouseLeave(sender As Object, e As EventArgs) Handles btnStop.MouseLeave

    End Sub

    Private Sub btnSetStatus_Click(sender As Object, e As EventArgs) Handles btnSetStatus.Click
        Dim lngId As Integer = 0

        Try

            With fgData
                ' A Row below Rows.Fixed means a header row or no row at all is selected, so there
                ' is no order to update.
                If .Row < .Rows.Fixed Then
                    Exit Sub
                End If

                If tjcboSetMatchingStatus.SelectedValue Is Nothing Then
                    Exit Sub
                End If

                If tjcboSetMatchingStatus.FMAValidated = False Then
                    Exit Sub
                End If

                ' Column 0 of the grid row holds the PURCH_ORDER_ID that SetStatus uses as its
                ' key.
                lngId = .Rows(.Row).Item(0)

                Dim strNote As String = ""
                ' Each selectable status gets a fixed note text; any other value leaves strNote
                ' empty, and SetStatus then writes no note.
                Select Case (tjcboSetMatchingStatus.SelectedValue)
                    Case PurchaseOrderStatuses.posMatchingTerminated
                        strNote = "Terminated"
                    Case PurchaseOrderStatuses.posMatchingNotInvoiced
                        strNote = "Not Invoiced"
                    Case PurchaseOrderStatuses.posMatchingPartInvoiced
                        strNote = "Part Invoiced"
                    Case PurchaseOrderStatuses.posMatchingFullyInvoiced
                        strNote = "Fully Invoiced"
                End Select

                ' Only a successful save is recorded and refreshed; on failure SetStatus has
                ' already shown its own message.
                If SetStatus(lngId, tjcboSetMatchingStatus.SelectedValue, strNote, FennofenNoteTypes.ntPOInvoiceMatching) Then
                    If Len(Trim(mstrInvStatusChangedIds)) > 0 Then
                        mstrInvStatusChangedIds &= ","
                    End If
                    mstrInvStatusChangedIds &= lngId
                    RefreshData(CStr(lngId), "")
                Else
                    Exit Sub
                End If
            End With

        Catch ex As Exception
            ' sender is late-bound here; its Text, with the accelerator ampersand removed, names
            ' the failing action in the message.
            modAppPublic.MsgBoxTJ("An error occurred in " & sender.text.ToString.replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Returns True only after Commit succeeds; any exception rolls back everything since Begin,
    ''' shows a message and returns the default False.
    ''' </summary>
    Private Function SetStatus(Id As Integer, Status As Integer, Optional Note As String = "", Optional NoteType As FennofenNoteTypes = 0) As Boolean
        Dim blnAns As Boolean

        ' [Step] marks how far the save got, so the error data shows which statement failed; for
        ' example, TJ_Step 6 means the note row insert.
        Dim [Step] As Integer = 0
        Dim lngUpdateId As Integer = 0
        Dim lngNoteId As Integer = 0

        mDB = New clsFennofenDBHandler

        Try
            [Step] = 1
            mDB.Begin()

            [Step] = 2
            ' The update-log entry is taken first so that its Id can be stamped on the order row
            ' inside the same transaction.
            lngUpdateId = mDB.GetUpdateId("PURCH_ORDERS", UpdateLogTypes.ultModified, Id, "")

            [Step] = 3
            Dim strSQL As String = "Update FENNOFEN.PURCH_ORDERS " & _
                        "Set PO_MATCHING_STATUS = ?, UPDATE_ID = ? " & _
                        "Where PURCH_ORDER_ID = ?"

            ' The parameters are positional ? markers, so the SetData calls must follow the SQL's
            ' order: status, update Id, order Id.
            mDB.ResetData()
            mDB.SetData("@PO_MATCHING_STATUS", Status)
            mDB.SetData("@UPDATE_ID", lngUpdateId)
            mDB.SetData("@PURCH_ORDER_ID", Id)
            mDB.UpdateSQL(strSQL)
            ' An empty note skips steps 4 to 8 and leaves only the status change.
            If Note.Length > 0 Then
                [Step] = 4
                lngUpdateId = mDB.GetUpdateId("NOTES", UpdateLogTypes.ultNew, -1, "")

                [Step] = 5
                mDB.ResetData()
                ' The note fields are set by column name, without @, because UpdateData builds the
                ' NOTES row itself instead of running a SQL string.
                mDB.SetData("COMPANY", ZENVIVIACompany(False))
                mDB.SetData("NOTE_TYPE", NoteType)
                mDB.SetData("STATUS", FennofenStatuses.stFENNOFENActive)
                mDB.SetData("NOTE", Note)
                mDB.SetData("UPDATE_ID", lngUpdateId)
                [Step] = 6
                mDB.UpdateData("NOTES", 0, 0, UpdateLogTypes.ultModified)

                'force evaluation of preceding statements
                'to address issue that Insert of note
                'fails
                System.Windows.Forms.Application.DoEvents()

                [Step] = 7
                ' lngNoteId is still zero at this point, so the key that the handler generated for
                ' the note row is always taken here.
                If lngNoteId = 0 Then
                    lngNoteId = mDB.NewKeyId
                End If

                [Step] = 8
                ' Links the new note to the order; this depends on NewKeyId being the key of the
                ' note just inserted.
                strSQL = "INSERT INTO FENNOFEN.PURCH_ORDER_NOTES " & _
                    "(PURCH_ORDER_ID,NOTE_ID) " & _
                    "VALUES (?,?)"
                mDB.ResetData()
                mDB.SetData("@PURCH_ORDER_ID", Id)
                mDB.SetData("@NOTE_ID", lngNoteId)
                mDB.UpdateSQL(strSQL)

            End If

            [Step] = 9
            mDB.Commit()

            blnAns = True

        Catch ex As Exception
            ' Rolling back means the status update, the note and the link are either all kept or
            ' all discarded.
            mDB.Rollback()
            If Id > 0 Then
                ex.Data.Add("TJ_Id", Id)
            End If
            If [Step] > 0 Then
                ex.Data.Add("TJ_Step", [Step])
            End If

            If mDB IsNot Nothing Then
                mDB.SetExData(ex, "TJ", "")
            End If

            MsgBoxTJ(LGS("msgFailSave", "Unable to save data"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)
        End Try
        Application.DoEvents()

        Return blnAns
    End Function

    ''' <summary>
    ''' Fills tjcboSetMatchingStatus with the one or two statuses the given grid row may move to
    ''' next, or hides the panel when none apply.
    ''' </summary>
    Private Sub PopulateSetMatchingStatus(Row As Integer)
        Dim strSQL As String = ""

        With fgData
            ' Only a fulfilled order that has no registered invoices and is not already terminated
            ' can change; otherwise strSQL stays empty and the panel is hidden.
            If (Len(CNullStr(.Rows(Row).Item("Invoices_Reg"))) = 0 _
                        AndAlso .Rows(Row).Item("PO_Status") = PurchaseOrderStatuses.posFulfilled _
                        AndAlso .Rows(Row)("PO_MATCHING_STATUS") <> PurchaseOrderStatuses.posMatchingTerminated _
                ) Then

                ' Status moves forward one step: Not Invoiced goes to Part Invoiced, and Part
                ' Invoiced goes to Fully Invoiced; any other status starts from the invoice
                ' totals.
                Select Case .Rows(Row)("PO_MATCHING_STATUS")
                    Case PurchaseOrderStatuses.posMatchingNotInvoiced
                        strSQL = "SELECT " & PurchaseOrderStatuses.posMatchingPartInvoiced & " AS CODE,'" & _
                                GetStatus(PurchaseOrderStatuses.posMatchingPartInvoiced) & "' as NAME"
                    Case PurchaseOrderStatuses.posMatchingPartInvoiced
                        strSQL = "SELECT " & PurchaseOrderStatuses.posMatchingFullyInvoiced & " AS CODE,'" & _
                                GetStatus(PurchaseOrderStatuses.posMatchingFullyInvoiced) & "' as NAME"
                        ' Terminated is offered beside Fully Invoiced only when Invoices_Diff is
                        ' positive, for example 25.00 still outstanding.
                        If CStrToCur(.Rows(Row)("Invoices_Diff")) > 0 Then
                            strSQL &= " UNION SELECT " & PurchaseOrderStatuses.posMatchingTerminated & " As CODE,'" & _
                                    GetStatus(PurchaseOrderStatuses.posMatchingTerminated) & "' as NAME"
                        End If

                    Case Else
                        ' The outer test makes Invoices_Reg blank, so this sum is in effect
                        ' Invoices_App; for example, App 150.00 gives 150 and Part Invoiced is
                        ' offered, while a blank or zero App gives Not Invoiced.
                        If CStrToCur(.Rows(Row)("Invoices_App")) + CStrToCur(.Rows(Row)("Invoices_Reg")) = 0 Then
                            strSQL = "SELECT " & PurchaseOrderStatuses.posMatchingNotInvoiced & " AS CODE,'" & _
                                GetStatus(PurchaseOrderStatuses.posMatchingNotInvoiced) & "' as NAME"
                        Else
                            strSQL = "SELECT " & PurchaseOrderStatuses.posMatchingPartInvoiced & " AS CODE,'" & _
                                GetStatus(PurchaseOrderStatuses.posMatchingPartInvoiced) & "' as NAME"
                        End If

                End Select
            End If
        End With

        If strSQL.Length > 0 Then
            ' GetView runs the SELECT of literals to build a CODE/NAME table for the combo, and
            ' the first option is preselected so the button can be used at once.
            tjcboSetMatchingStatus.LoadCombo(ZENVIVIACompany(False), "", GetView(strSQL, False).ToTable)
            tjcboSetMatchingStatus.SelectedIndex = 0
            pnlSetMatchingStatus.Visible = True
        Else
            pnlSetMatchingStatus.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Turns a grid cell into a Decimal, with DBNull and blank or whitespace text counting as 0,
    ''' e.g. "12.50" gives 12.5; text that is not numeric makes CDec throw.
    ''' </summary>
    Private Function CStrToCur(Value As Object) As Decimal
        If IsDBNull(Value) Then
            Return 0
        End If
        If Len(Trim(Value)) = 0 Then
            Return 0
        End If
        Return CDec(Value)
    End Function

    Private Sub PopupClicked(sender As Object) Handles tjcboSupplier.PopupClicked, tjcboProject.PopupClicked, tjcboLocations.PopupClicked, tjcboExpenseType.PopupClicked, tjcboBuyer.PopupClicked, tjcboAuthoriser.PopupClicked, tjcboItem.PopupClicked
        Try
            Dim dv As DataView = Nothing
            Dim varDefaultId As Object = Nothing
            Dim lngType As frmFennofenPopupLists.ListTypes

            ' Each branch loads that list's rows, focuses its combo and passes the combo's current
            ' value as the popup's default selection.
            If sender.equals(tjcboItem) Then
                dv = GetFennofenItems(ZENVIVIACompany(False))
                With tjcboItem
                    .SetFocus()
                    If .SelectedValue IsNot Nothing Then
                        varDefaultId = .SelectedValue
                    End If
                End With
                lngType = frmFennofenPopupLists.ListTypes.ltItems

            ElseIf sender.equals(tjcboLocations) Then
                dv = GetFennofenAddresses(ZENVIVIACompany(False), False)
                With tjcboLocations
                    .SetFocus()
                    If .SelectedValue IsNot Nothing Then
                        varDefaultId = .SelectedValue
                    End If
                End With
                lngType = frmFennofenPopupLists.ListTypes.ltLocations

            ElseIf sender.equals(tjcboExpenseType) Then

                dv = GetFennofenExpenseTypes(ZENVIVIACompany(False), True)
                With tjcboExpenseType
                    .SetFocus()
                    If .SelectedValue IsNot Nothing Then
                        varDefaultId = .SelectedValue
                    End If
                End With
                lngType = frmFennofenPopupLists.ListTypes.ltExpTypes

            ElseIf sender.equals(tjcboBuyer) Then

                ' The chkBuyer state is passed through as the second argument of GetFennofenUsers.
                dv = GetFennofenUsers(ZENVIVIACompany(False), chkBuyer.Checked, False)
                With tjcboBuyer
                    .SetFocus()
                    If .SelectedValue IsNot Nothing Then
                        varDefaultId = .SelectedValue
                    End If
                End With
                lngType = frmFennofenPopupLists.ListTypes.ltBuyers

            ElseIf sender.equals(tjcboAuthoriser) Then

                ' The chkAuthoriser state is passed to GetFennofenUsers the same way.
                dv = GetFennofenUsers(ZENVIVIACompany(False), chkAuthoriser.Checked, False)
                With tjcboAuthoriser
                    .SetFocus()
                    If .SelectedValue IsNot Nothing Then
                        varDefaultId = .SelectedValue
                    End If
                End With
                lngType = frmFennofenPopupLists.ListTypes.ltAuthoriser

            ElseIf sender.equals(tjcboSupplier) Then

                dv = GetFennofenSuppliers(ZENVIVIACompany(False), True)
                With tjcboSupplier
                    .SetFocus()
                    If .SelectedValue IsNot Nothing Then
                        varDefaultId = .SelectedValue
                    End If
                End With
                lngType = frmFennofenPopupLists.ListTypes.ltSuppliers

            ElseIf sender.equals(tjcboProject) Then

                dv = GetFMAProjects(ZENVIVIACompany(False))
                With tjcboProject
                    .SetFocus()
                    If .SelectedValue IsNot Nothing Then
                        varDefaultId = .SelectedValue
                    End If
                End With
                lngType = frmFennofenPopupLists.ListTypes.ltProjects

            End If

            ' A fresh popup is built on each click; ParentForm must be a frmFMAFennofen, or the
            ' CType throws and the Catch below reports it.
            mfFennofenPopupList = New frmFennofenPopupLists()
            mfFennofenPopupList.Initialised(lngType, varDefaultId, 0, 0, dv)
            CType(ParentForm, frmFMAFennofen).ShowPopup(mfFennofenPopupList)

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)
        End Try

    End Sub

    ''' <summary>
    ''' An Id of Nothing means nothing was picked, so every combo keeps its value; otherwise the
    ''' list type chooses which combo receives the Id.
    ''' </summary>
    Private Sub mfFennofenPopupList_SaveSuccessful(Id As Object, List As frmFennofenPopupLists.ListTypes) Handles mfFennofenPopupList.SaveSuccessful
        If Id IsNot Nothing Then
            If List = frmFennofenPopupLists.ListTypes.ltItems Then
                tjcboItem.SelectedValue = Id
            ElseIf List = frmFennofenPopupLists.ListTypes.ltLocations Then
                tjcboLocations.SelectedValue = Id
            ElseIf List = frmFennofenPopupLists.ListTypes.ltExpTypes Then
                tjcboExpenseType.SelectedValue = Id
            ElseIf List = frmFennofenPopupLists.ListTypes.ltBuyers Then
                tjcboBuyer.SelectedValue = Id
            ElseIf List = frmFennofenPopupLists.ListTypes.ltAuthoriser Then
                tjcboAuthoriser.SelectedValue = Id
            ElseIf List = frmFennofenPopupLists.ListTypes.ltSuppliers Then
                tjcboSupplier.SelectedValue = Id
            ElseIf List = frmFennofenPopupLists.ListTypes.ltProjects Then
                tjcboProject.SelectedValue = Id
            End If

        End If

    End Sub

End Class
