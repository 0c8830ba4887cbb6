#Region "Imports..."

Imports System.Data.SqlClient

#End Region

''' <summary>
''' Holds one expense type's name, SA category and primary account, or, when opened with a user id,
''' only that buyer's PO limit for the type. Updated sets mDB, mMode, mintExpTypeId and mintUserId,
''' and the other handlers rely on them.
''' </summary>
Public Class frmFennofenExpenseType

#Region "Constants..."

    ''' <summary>
    ''' Table names passed to GetUpdateId and UpdateData; Table_Name2 links an expense type to the
    ''' nominal accounts the account combo offers when editing.
    ''' </summary>
    Private Const Table_Name As String = "EXPENSE_TYPES"
    Private Const Table_Name2 As String = "EXPENSE_TYPE_NOMINALS"

#End Region

#Region "Events..."

    Public Event SaveSuccessful(ByVal Id As Integer)

#End Region

#Region "Variables..."

    ''' <summary>
    ''' Change flags set by DataChanged and read by SaveData: mblnChanged covers the name panel,
    ''' mblnChanged2 the SA category and account panel, and mblnChanged3 the buyer PO limit panel.
    ''' </summary>
    Private mblnChanged As Boolean = False
    Private mblnChanged2 As Boolean = False
    Private mblnChanged3 As Boolean = False

    ''' <summary>
    ''' Set just before a successful close so that FormClosing skips the discard prompt.
    ''' </summary>
    Private mblnUpdated As Boolean = False

    ''' <summary>
    ''' True while SaveData is running, so a second call made from pumped messages returns at once.
    ''' </summary>
    Private mblnSaving As Boolean = False

    ''' <summary>
    ''' Zero means a new record; SaveData replaces it with the new key after the first insert.
    ''' </summary>
    Private mintExpTypeId As Integer = 0

    ''' <summary>
    ''' A value above zero selects buyer mode: only the PO limit panel shows, ValidData passes at
    ''' once and only BUYER_EXPENSE_TYPE_CC is written.
    ''' </summary>
    Private mintUserId As Integer = 0

    Private mMode As modFennofen.ContactFormOpenMode
    Private mDB As clsFennofenDBHandler

#End Region

#Region " Properties..."

    ''' <summary>
    ''' Non-modal popup opened from the account combo; its events pass the pick back and re-enable
    ''' this form.
    ''' </summary>
    Private WithEvents mfPopupLists As frmFennofenPopupLists

    Friend ReadOnly Property FMACompany() As String
        Get
            Return gApp.CurrentFMAUser.Company.Number
        End Get
    End Property

    ''' <summary>
    ''' Once Updated appends the mode, an AccessibleName of "Expense Type Edit" gives "FMA-Fennofen
    ''' [Expense Type Edit]".
    ''' </summary>
    Friend ReadOnly Property Title() As String
        Get
            Title = "FMA-Fennofen [" & Me.AccessibleName & "]"
        End Get
    End Property

#End Region

#Region "Methods..."

    Friend Sub Updated(ByVal Mode As modFennofen.ContactFormOpenMode, ByRef ExpenseTypeId As Integer, Optional ByVal UserId As Integer = 0)
        ' iStep records how far setup got, so the message and the exception data name the failing
        ' step.
        Dim iStep As Integer = 0
        Dim strSQL As String = ""
        Dim dtExpenseType As DataTable
        Dim iHeight As Integer

        Try
            SetBackColour(Me)
            mDB = New clsFennofenDBHandler

            iStep = 1
            mMode = Mode
            ' This must be set before step 4, because GetNominals reads it to limit the account
            ' list to nominals already linked to this expense type.
            mintExpTypeId = ExpenseTypeId
            mintUserId = UserId

            iStep = 2
            Fennofen_SetLabels(pnlData, modLanguage.TextSuffixes.tsColon)
            Fennofen_SetLabels(pnlButtons, modLanguage.TextSuffixes.tsColon)

            iStep = 3
            ' Enquiry mode is read-only: Save is hidden, Cancel becomes Close, Enter no longer
            ' saves and all three panels are disabled.
            If mMode = modFennofen.ContactFormOpenMode.cfomEnquiry Then
                Me.AccessibleName &= " Enquiry"
                Me.Text &= " - " & LGS("fennofenEnquiry", "Enquiry")
                Me.AcceptButton = Nothing
                btnSave.Visible = False
                btnCancel.Text = LGS("cmdClose", "Close")
                Fennofen_DisablePanel(pnlData, False)
                Fennofen_DisablePanel(pnlExpenseTypeData, False)
                Fennofen_DisablePanel(pnlBuyerExpenseTypeData, False)
            ElseIf mMode = modFennofen.ContactFormOpenMode.cfomAdd Then
                Me.AccessibleName &= " Add"
                Me.Text &= " - " & LGS("fennofenAdd", "Add")
            ElseIf mMode = modFennofen.ContactFormOpenMode.cfomEdit Then
                Me.AccessibleName &= " Edit"
                Me.Text &= " - " & LGS("fennofenEdit", "Edit")
            End If

            iStep = 4
            tjcboAccount.LoadCombo(FMACompany, , GetNominals.ToTable)
            If mMode = modFennofen.ContactFormOpenMode.cfomAdd Then
                ' Only a new expense type gets the popup; when editing, the combo is limited to
                ' linked nominals.
                tjcboAccount.AllowPopup = True
            End If

            iStep = 5
            tjcboSACode.LoadCombo(FMACompany, , GetFennofenNotes(FMACompany, New FennofenNoteTypes() {FennofenNoteTypes.ntSpecialAuthorisationCode_ExpenseType}).ToTable)

            If mMode = modFennofen.ContactFormOpenMode.cfomAdd Then
                ' Defaults...
                iStep = 11
                Fennofen_SetControls(pnlData, Nothing)
                Fennofen_SetControls(pnlExpenseTypeData, Nothing)
            Else
                iStep = 6
                ' The SetData calls that follow supply values in the same order as the ? markers,
                ' so the two must be kept in step.
                strSQL = "Select * From FENNOFEN.EXPENSE_TYPES " _
                & "Where EXPENSE_TYPE_ID = ?"
                mDB.ResetData()
                mDB.SetData("@Expense_Type_ID", ExpenseTypeId)
                dtExpenseType = mDB.GetView(strSQL, False).ToTable
                If Not dtExpenseType Is Nothing AndAlso dtExpenseType.Rows.Count > 0 Then
                    iStep = 7
                    Fennofen_SetControls(pnlData, dtExpenseType)
                    Fennofen_SetControls(pnlExpenseTypeData, dtExpenseType)

                    If Not IsDBNull(dtExpenseType.Rows(0).Item("PRIMARY_ACCOUNT")) Then
                        tjcboAccount.SelectedValue = Fennofen_FormatAccount(dtExpenseType.Rows(0).Item("PRIMARY_ACCOUNT").ToString)
                        ' Tag keeps the loaded account alongside the formatted selection.
                        tjcboAccount.Tag = tjcboAccount.SelectedValue
                    End If
                End If
                ' In buyer mode the name is relabelled "Expense Type" and locked, and the PO limit
                ' is read instead.
                If mintUserId > 0 Then
                    iStep = 8
                    lblName.Text = LGS("fennofenExpenseType", "Expense Type", modLanguage.TextSuffixes.tsColon)
                    Fennofen_EnableControl(tjtxtName, False)

                    iStep = 9
                    ' The Where clause fixes both grouped columns, so the query yields at most one
                    ' row, and MAX collapses several buyer rows to the highest limit.
                    strSQL = "Select MAX(PO_LIMIT) From FENNOFEN.BUYER_EXPENSE_TYPE_CC " _
                    & "Where EXPENSE_TYPE_ID = ? And USER_ID = ? " _
                    & "GROUP BY EXPENSE_TYPE_ID, USER_ID"
                    mDB.ResetData()
                    mDB.SetData("@Expense_Type_ID", ExpenseTypeId)
                    mDB.SetData("@User_ID", mintUserId)

                    iStep = 10
                    tjnoPOLimit.Value = CNullDec(mDB.GetField(strSQL, False))
                    tjnoPOLimit.Tag = tjnoPOLimit.Value
                End If
            End If

            iStep = 12
            tjtxtName.SetFocus()

            If mintUserId > 0 Then
                pnlBuyerExpenseTypeData.Visible = True
                ' Only one optional panel is shown, and the form shrinks by the hidden panel's
                ' height: 106 in buyer mode and 60 otherwise, going by the designed sizes.
                iHeight = pnlExpenseTypeData.Height
            Else
                pnlExpenseTypeData.Visible = True
                iHeight = pnlBuyerExpenseTypeData.Height
            End If
            Me.Height -= iHeight

            iStep = 13
            ' Writes the id back through the caller's ByRef argument.
            ExpenseTypeId = mintExpTypeId

        Catch ex As Exception
            ex.Data.Add("TJ_Mode", mMode)
            If ExpenseTypeId > 0 Then
                ex.Data.Add("TJ_Id", ExpenseTypeId)
            End If
            If UserId > 0 Then
                ex.Data.Add("TJ_Id2", UserId)
            End If
            If iStep > 0 Then
                ex.Data.Add("TJ_Step", iStep)
            End If
            ' The step appears in the message; for example, a failed load at step 6 shows "Failed
            ' to initialise (6)".
            MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise") & " (" & iStep & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title, , , ex)
        End Try
    End Sub

    Private Sub Me_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' After a save this check is skipped. Otherwise a detected change needs a Yes before the
        ' form closes, and the prompt defaults to No.
        If Not mblnUpdated Then
            If DataChanged() Then
                If MsgBoxTJ(LGS("msgCancelConfirm", "Are you sure you want To cancel these changes ?"), MessageBoxButtons.YesNo + MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Me.Title) = DialogResult.No Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim iStep As Integer = 0

        Try
            ' VB's Or does not short-circuit, so DataChanged always runs and refreshes the flags
            ' SaveData depends on. In Add mode, validation and the save run even when no change is
            ' detected.
            If DataChanged() Or mMode = modFennofen.ContactFormOpenMode.cfomAdd Then
                If ValidData(iStep) Then
                    If Not SaveData() Then
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
            End If

            ' This is also reached when nothing changed in edit mode, so listeners get
            ' SaveSuccessful with the unchanged id.
            mblnUpdated = True
            RaiseEvent SaveSuccessful(mintExpTypeId)
            Me.Close()

        Catch ex As Exception
            If iStep > 0 Then
                ex.Data.Add("TJ_Step", iStep)
            End If
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title, , , ex)
        End Try
    End Sub

    ''' <summary>
    ''' Stops at the first failed check, shows a message and moves focus to that control. iStep
    ''' reports the check reached to the caller's error data and is reset to 0 on success.
    ''' </summary>
    Private Function ValidData(ByRef iStep As Integer) As Boolean

        ' Buyer mode edits only the PO limit, which is not checked here.
        If mintUserId > 0 Then
            Return True
        End If

        iStep = 1
        If tjtxtName.Text.Trim.Length = 0 Then
            MsgBoxTJ(LGS("msgFieldReqd", "%1 Is required.", , lblName.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
            tjtxtName.SetFocus()
            Return False
        ElseIf Not tjcboSACode.SelectedValue Is Nothing AndAlso Not tjcboSACode.FMAValidated Then
            MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", , LGS("fennofenSACode", "SA Code")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
            tjcboSACode.SetFocus()
            Return False
        End If

        iStep = 2
        If tjcboAccount.SelectedValue Is Nothing Then
            MsgBoxTJ(LGS("msgFieldReqd", "%1 Is required.", , lblPrimaryAccount.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
            tjcboAccount.SetFocus()
            Return False
        End If

        iStep = 3
        If Not tjcboAccount.FMAValidated Then
            MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", , LGS("fennofenAccount", "Account")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
            tjcboAccount.SetFocus()
            Return False
        End If

        iStep = 4
        ' Dots are stripped before the lookup, so "1.234567" becomes "1234567"; an account whose
        ' class comes back as "3" is rejected.
        If Fennofen_GetAccountClass(FMACompany, tjcboAccount.Text.Replace(".", "")).Equals("3") Then
            MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", , LGS("fennofenAccount", "Account")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
            tjcboAccount.SetFocus()
            Return False
        End If

        iStep = 0
        Return True
    End Function

    ''' <summary>
    ''' Writes everything in one transaction on a fresh handler. Returns True after Commit, or the
    ''' Boolean default, False, when a step throws and the transaction is rolled back.
    ''' </summary>
    Private Function SaveData() As Boolean
        Dim iStep As Integer = 0
        Dim iUpdateId As Integer = 0
        Dim strSql As String = ""

        If mblnSaving Then
            Return False
        End If
        mblnSaving = True

        mDB = New clsFennofenDBHandler

        Try
            iStep = 1
            mDB.Begin()

            ' The column names come from the controls' AccessibleName values: EXPENSE_TYPE_NAME,
            ' SA_CODE and PRIMARY_ACCOUNT.
            If mblnChanged Or mblnChanged2 Then
                iStep = 2
                mDB.ResetData()
                iStep = 3
                With tjtxtName
                    mDB.SetData(.AccessibleName, .Text)
                End With
                iStep = 4
                With tjcboSACode
                    ' An empty SA category is stored as NULL, not as an empty string.
                    If .Text.Length > 0 Then
                        mDB.SetData(.AccessibleName, .Text)
                    Else
                        mDB.SetData(.AccessibleName, DBNull.Value)
                    End If
                End With
                iStep = 5
                With tjcboAccount
                    mDB.SetData(.AccessibleName, .Text.Replace(".", ""))
                End With

                ' A new record gets the company and active status, and mblnChanged2 is forced on
                ' so that the nominal link below is always inserted for it.
                If mintExpTypeId = 0 Then
                    mblnChanged2 = True
                    iStep = 6
                    mDB.SetData("COMPANY", FMACompany)
                    mDB.SetData("STATUS", modFennofen.FennofenStatuses.stFENNOFENActive)
                    iStep = 7
                    iUpdateId = mDB.GetUpdateId(Table_Name, modFennofen.UpdateLogTypes.ultNew, -1)
                Else
                    iStep = 8
                    iUpdateId = mDB.GetUpdateId(Table_Name, modFennofen.UpdateLogTypes.ultModified, mintExpTypeId)
                End If
                mDB.SetData("UPDATE_ID", iUpdateId)

                iStep = 9
                mDB.UpdateData(Table_Name, mintExpTypeId, , modFennofen.UpdateLogTypes.ultModified)
                Application.DoEvents()

                iStep = 10
                If mintExpTypeId = 0 Then
                    ' The new key must be captured here, because the link insert and the
                    ' SaveSuccessful event both use mintExpTypeId.
                    mintExpTypeId = mDB.NewKeyId
                End If

            End If

            ' Only in Add mode is the chosen primary account linked to the new type.
            If mblnChanged2 And mMode = modFennofen.ContactFormOpenMode.cfomAdd Then
                iStep = 11
                iUpdateId = mDB.GetUpdateId(Table_Name2, modFennofen.UpdateLogTypes.ultNew, -1)

                iStep = 12
                strSql = "Insert Into FENNOFEN.EXPENSE_TYPE_NOMINALS (Expense_Type_Id, Account, Update_ID) "
                ' The count subquery blocks a duplicate link, which is why the id and the account
                ' are each bound twice.
                strSql &= "Select ?,?,? Where (Select COUNT(*) From FENNOFEN.EXPENSE_TYPE_NOMINALS Where Expense_Type_Id=? And Account=?)=0"
                With mDB
                    .ResetData()
                    .SetData("@Expense_Type_ID", mintExpTypeId)
                    .SetData("@Account", tjcboAccount.Text.Replace(".", ""))
                    .SetData("@Update_ID", iUpdateId)
                    .SetData("@Expense_Type_ID2", mintExpTypeId)
                    .SetData("@Account2", tjcboAccount.Text.Replace(".", ""))
                    .UpdateSQL(strSql)
                End With
            End If

            If mblnChanged3 Then
                iStep = 13
                ' Only existing rows for this user and type are updated; nothing is inserted when
                ' no row matches.
                iUpdateId = mDB.GetUpdateId("BUYER_EXPENSE_TYPE_CC", modFennofen.UpdateLogTypes.ultModified, mintExpTypeId, "Set PO Limit")

                iStep = 14
                strSql = "Update FENNOFEN.BUYER_EXPENSE_TYPE_CC " _
                & "Set PO_Limit = ?, Update_Id = ? " _
                & "Where User_ID = ? And Expense_type_ID = ?"
                mDB.ResetData()
                ' A cleared limit is stored as NULL.
                If tjnoPOLimit.ValueIsDbNull Then
                    mDB.SetData("@PO_Limit", DBNull.Value)
                Else
                    mDB.SetData("@PO_Limit", tjnoPOLimit.Value)
                End If
                mDB.SetData("@Update_ID", iUpdateId)
                mDB.SetData("@User_ID", mintUserId)
                mDB.SetData("@Expense_Type_ID", mintExpTypeId)
                mDB.UpdateSQL(strSql)
            End If

            iStep = 15
            mDB.Commit()

            Return True

        Catch ex As Exception
            ' Rollback undoes every write since Begin, so a failed link or limit update also drops
            ' the expense type write.
            mDB.Rollback()
            If mintExpTypeId > 0 Then
                ex.Data.Add("TJ_Id", mintExpTypeId)
            End If
            If mintUserId > 0 Then
                ex.Data.Add("TJ_Id2", mintUserId)
            End If
            If iStep > 0 Then
                ex.Data.Add("TJ_Step", iStep)
            End If
            If Not mDB Is Nothing Then
                mDB.SetExData(ex)
            End If
            MsgBoxTJ(LGS("msgFailSave", "Unable to save data"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)
        Finally
            mblnSaving = False
        End Try

        Application.DoEvents()

    End Function

    ''' <summary>
    ''' Only the panels for the current mode are compared, so in buyer mode only mblnChanged3 is
    ''' refreshed.
    ''' </summary>
    Private Function DataChanged() As Boolean
        If mintUserId > 0 Then
            mblnChanged3 = Fennofen_DataChanged(pnlBuyerExpenseTypeData)
        Else
            mblnChanged = Fennofen_DataChanged(pnlData)
            mblnChanged2 = Fennofen_DataChanged(pnlExpenseTypeData)
        End If
        If mblnChanged Then
            Return True
        ElseIf mblnChanged2 Then
            Return True
        Else
            Return mblnChanged3
        End If
    End Function

    Private Function GetNominals() As DataView
        Dim strSQL As String = ""

        ' CODE and ACCOUNT show key characters 4 to 10 as one character, a dot and six more, so
        ' "1234567" shows as "1.234567". SaveData strips the dot again, giving the seven
        ' characters that the EXPENSE_TYPE_NOMINALS join compares.
        strSQL = "SELECT Substring(N.G01_DBKey, 4, 1) + '.' + Substring(N.G01_DBKey, 5, 6) As CODE, " _
        & "N.Account_Name As NAME, " _
        & "Substring(N.G01_DBKey, 4, 1) + '.' + Substring(N.G01_DBKey, 5, 6) As ACCOUNT " _
        & "FROM EUROBS.ESPG01N N " _
        & "JOIN EUROBS.ESPPAR A On Substring(a.PAR_DBKEY, 2, 3) = Substring(N.G01_DBKey, 1, 3) AND G01_DBKey Like ? And Substring(a.par_dbkey,5,2) = '94'"

        ' When editing, the list is limited to nominals already linked to this expense type.
        If mintExpTypeId > 0 Then
            strSQL &= " JOIN FENNOFEN.EXPENSE_TYPE_NOMINALS EN On EN.Account = Substring(N.G01_DBKey, 4, 7) AND EN.Expense_Type_ID = ?"
        End If

        strSQL &= " ORDER BY N.G01_DBKey"

        mDB.ResetData()
        ' With no % in the pattern, LIKE matches the whole key: the company number, then any seven
        ' characters, then "00".
        mDB.SetData("@Company", FMACompany & "_______" & "00")
        If mintExpTypeId > 0 Then
            mDB.SetData("@Expense_Type_ID", mintExpTypeId)
        End If

        Return mDB.GetView(strSQL, False)

    End Function

    Private Sub PopupClicked(ByVal sender As Object) Handles tjcboAccount.PopupClicked
        Dim dv As DataView
        Dim val As Object
        Dim eType As frmFennofenPopupLists.ListTypes
        Try
            dv = Nothing
            val = Nothing
            ' Only the account combo is handled; for any other sender the popup opens with no list
            ' data.
            If sender.Equals(tjcboAccount) Then
                dv = GetNominals()
                With tjcboAccount
                    .SetFocus()
                    If .SelectedValue IsNot Nothing Then
                        val = .SelectedValue
                    End If
                End With
                eType = frmFennofenPopupLists.ListTypes.ltNominals
            End If

            mfPopupLists = New frmFennofenPopupLists
            mfPopupLists.AccessibleDescription = Me.Text
            mfPopupLists.Initialised(eType, val, , , dv)
            ' The form stays disabled until the popup's Closed handler re-enables it; the popup is
            ' shown non-modally with this form as its owner.
            Me.Enabled = False

            mfPopupLists.Show(Me)

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub mfPopupLists_SaveSuccessful(ByVal Id As Object, ByVal List As frmFennofenPopupLists.ListTypes) Handles mfPopupLists.SaveSuccessful
        If Not Id Is Nothing Then
            If List = frmFennofenPopupLists.ListTypes.ltNominals Then
                ' Only a pick from the nominal list changes the account selection.
                tjcboAccount.SelectedValue = Id
            End If
        End If
    End Sub

    Private Sub mfPopupLists_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles mfPopupLists.Closed
        Me.Enabled = True
        ' The popup is disposed on close, and PopupClicked builds a new one each time.
        mfPopupLists.Dispose()
    End Sub

#End Region

End Class
