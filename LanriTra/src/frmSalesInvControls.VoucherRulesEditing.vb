' Keeps the recurring voucher rules for the sales invoice controls, with a grid bound to
' mdtRVRules listing the rules and a set of controls showing the selected one. Add and Edit put
' the form into edit mode through EnableRVEditControls, which locks the grid and its buttons. Save
' leaves edit mode only after SaveRVData succeeds, and Cancel rolls the row back through
' CancelRVChanges. VaildDataRV checks voucher group, account, contra and analysis codes in a fixed
' order, and the first failure focuses its control and shows a message. mblnAddNewRVRule tells
' adding from editing, must be set before edit mode starts, and the data adapter's RowUpdating
' stamps company and user onto each row it writes.
Partial Public Class frmSalesInvControls
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False at the first failing check, after focusing the failing control and showing a
    ''' localized message. It returns True only when every check passes: group required and valid,
    ''' account required and valid, group/account unique, contra, project, cost centre and ACode
    ''' valid, the analysis rules, and neither account nor contra a fixed asset account.
    ''' </summary>
    Private Function VaildDataRV() As Boolean
        Dim sAccount As String
        Dim sContra As String

        'Validation
        'Voucher Group, Account, Contra, Analysis Codes
        '   1. Not Empty / Null
        '       a. Not Empty
        '       b. Not Null
        '   2. Is a Valid Voucher Group / Account / Add Check for data. ie. Cannot enter same data twice
        '       a. Valid Voucher Group
        '       b. Valid Account
        '       c. Valid Contra
        '       d. Valid Analysis Codes

        'Vaildation
        'Voucher Group   tjcboVoucherGroup   mustnt be null.

        If tjcboVoucherGroup.Enabled Then
            ' These group checks, and the account checks after them, run only while the
            ' voucher-group combo is enabled. A selection whose CNullStr text is empty counts as
            ' missing.
            If CNullStr(tjcboVoucherGroup.SelectedValue).Length = 0 Then
                tjcboVoucherGroup.Focus()
                MsgBoxTJ((LGS("msgFieldReqd", "%1 Is required", TextSuffixes.tsNone, lblVoucherGroup.Text)), , , Me.Text)
                Return False
            End If
        End If

        If tjcboVoucherGroup.Enabled Then
            If Not tjcboVoucherGroup.FMAValidated Then
                tjcboVoucherGroup.Focus()
                MsgBoxTJ((LGS("msgFieldInvalid", "%1 Is invalid.", TextSuffixes.tsNone, lblVoucherGroup.Text)), , , Me.Text)
                Return False
            End If
        End If
        'Vaildation
        'Account   tjtxtAccount mustnt be null and must be valid.
        If tjcboVoucherGroup.Enabled Then
            ' The account checks are gated by the combo's Enabled state, not by the account box's
            ' own state.
            If CNullStr(tjtxtAccount.Text).Length = 0 Then
                tjtxtAccount.Focus()
                MsgBoxTJ((LGS("msgFieldReqd", "%1 Is required", TextSuffixes.tsNone, lblAccount.Text)), , , Me.Text)
                Return False
            End If
        End If

        If tjcboVoucherGroup.Enabled Then
            If Not tjtxtAccount.FMAValidated Then
                tjtxtAccount.Focus()
                MsgBoxTJ((LGS("msgFieldInvalid", "%1 Is invalid.", TextSuffixes.tsNone, lblAccount.Text)), , , Me.Text)
                Return False
            End If
        End If

        If tjcboVoucherGroup.Enabled Then
            ' Counts existing rules with the same company, group and account, so any count above
            ' zero rejects the pair. The account has its dots removed, matching how
            ' PopulateDBFromControlsRV stores it, so "4000.10" is looked up as "400010". Single
            ' quotes are doubled in both typed values.
            If CNullLng(GetField("Select COUNT(COMPANY) FROM FMA_INV.RECURRING_VOUCHER_RULES WHERE COMPANY = '" & FMACompany & "' AND VOUCHER_GROUP = '" & CNullStr(tjcboVoucherGroup.SelectedValue).Replace("'", "''") & "' AND ACCOUNT = '" & tjtxtAccount.Text.Replace(".", "").Replace("'", "''") & "'")) > 0 Then
                tjtxtAccount.SetFocus()
                MsgBoxTJ((LGS("msgFieldUnique", "%1 must be unique.", TextSuffixes.tsNone, lblVoucherGroup.Text & "/" & lblAccount.Text)), , , Me.Text)
                Return False
            End If
        End If
        'Validation
        'Contra   tjtxtContra   can be null but if it has a value then it must be valid.
        If Not tjtxtContra.FMAValidated Then
            tjtxtContra.Focus()
            MsgBoxTJ((LGS("msgFieldInvalid", "%1 Is invalid.", TextSuffixes.tsNone, lblContra.Text)), , , Me.Text)
            Return False
        End If
        '------------------
        'Project tjtxtProject
        'Cost Centre tjtxtCostCentre
        'A Code tjtxtACode
        '1. All Three Analysis Codes are valid
        '2. Transacrion is Not Allowed with Control Account being used

        If Not tjtxtProject.FMAValidated Then
            tjtxtProject.Focus()
            MsgBoxTJ((LGS("msgFieldInvalid", "%1 Is invalid.", TextSuffixes.tsNone, lblProject.Text)), , , Me.Text)
            Return False
        End If

        If Not tjtxtCostCentre.FMAValidated Then
            tjtxtCostCentre.Focus()
            MsgBoxTJ((LGS("msgFieldInvalid", "%1 Is invalid.", TextSuffixes.tsNone, lblCostCentre.Text)), , , Me.Text)
            Return False
        End If

        If Not tjtxtACode.FMAValidated Then
            tjtxtACode.Focus()
            MsgBoxTJ((LGS("msgFieldInvalid", "%1 Is invalid.", TextSuffixes.tsNone, lblACode.Text)), , , Me.Text)
            Return False
        End If

        'analysis codes
        If Not AnalysisCodeAndPostingRuleAllowed(tjtxtProject, clsValidFMABookingCodes.AnalysisCodeType.fmaacProject, tjtxtCostCentre.Text) Then
            ' AnalysisCodeAndPostingRuleAllowed has already shown its message and moved focus, so
            ' the caller only returns.
            Return False
        End If

        ' Project is tested against the cost-centre text and cost centre against the project text,
        ' so the pair is checked from both sides. ACode is tested without a second code.
        If Not AnalysisCodeAndPostingRuleAllowed(tjtxtCostCentre, clsValidFMABookingCodes.AnalysisCodeType.fmaacCostCentre, tjtxtProject.Text) Then
            Return False
        End If

        If Not AnalysisCodeAndPostingRuleAllowed(tjtxtACode, clsValidFMABookingCodes.AnalysisCodeType.fmaacACode) Then
            Return False
        End If

        'Shouldnt be able to add an asset control account
        sAccount = tjtxtAccount.Text
        ' The account is always checked, while the contra below is checked only when it holds
        ' text, because an empty contra is allowed.
        If AccountIsAssetControlAccount(sAccount) Then
            tjtxtAccount.Focus()
            MsgBoxTJ((LGS("MsgAssetControlNotAllowed", "A Fixed Asset Control Account cannot be used to identify a Recurring Voucher.", TextSuffixes.tsNone)), , , Me.Text)
            Return False
        End If
        sContra = tjtxtContra.Text
        If sContra.Length > 0 AndAlso AccountIsAssetControlAccount(sContra) Then
            tjtxtContra.Focus()
            MsgBoxTJ((LGS("MsgAssetControlNotAllowed", "A Fixed Asset Control Account cannot be used to identify a Recurring Voucher.", TextSuffixes.tsNone)), , , Me.Text)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' An empty DD returns True without any check. The analysis rule comes from the contra text,
    ''' not the account. The first test asks whether this code type is allowed under that rule,
    ''' given Code2; on failure DD is cleared and focused. The second test checks the whole contra,
    ''' project, cost centre and ACode combination, passing whether the database is SQL Server. A
    ''' new clsValidFMABookingCodes is built on every call.
    ''' </summary>
    Private Function AnalysisCodeAndPostingRuleAllowed(ByRef DD As ucTJTextBox, ByRef AnalysisType As clsValidFMABookingCodes.AnalysisCodeType, Optional ByRef Code2 As String = "") As Boolean
        Dim clsFMAData As New clsValidFMABookingCodes(FMACompany)

        With DD
            If .Text.Length > 0 Then
                If Not clsFMAData.AnalysisCodeAllowed(AnalysisType, clsFMAData.FMAAnalysisRule(CNullStr(tjtxtContra.Text)), Code2) Then
                    MsgBoxTJ((LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, .Text)), , , Me.Text)
                    ' Clearing the box means that later checks in VaildDataRV see this code as
                    ' empty.
                    .Text = ""
                    .SetFocus()
                    Return False
                End If
                If Not clsFMAData.FMAPostingAllowed(tjtxtContra.Text, tjtxtProject.Text, tjtxtCostCentre.Text, tjtxtACode.Text, DBIsSQLServer()) Then
                    MsgBoxTJ((LGS("msgAccountACodeCombinationInvalid", "Account / Analysis Code combination is invalid (T.89).", TextSuffixes.tsNone)), , , Me.Text)
                    .SetFocus()
                    Return False
                End If
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' Filters the fixed asset ledgers first on TFA_Contra, then on TFA_Control. A match on either
    ''' column returns True, and no match returns False.
    ''' </summary>
    Private Function AccountIsAssetControlAccount(ByRef Nominal As String) As Boolean
        Dim dvFixedAssetLedgers As DataView

        dvFixedAssetLedgers = FMAFixedAssetLedgers(False)

        dvFixedAssetLedgers.RowFilter = "TFA_Contra = '" & Nominal & "'"

        If dvFixedAssetLedgers.Count > 0 Then
            'its a match - an Asset Contra Account
            Return True
        Else
            dvFixedAssetLedgers.RowFilter = "TFA_Control = '" & Nominal & "'"

            If dvFixedAssetLedgers.Count > 0 Then
                'its a match - an Asset Control Account
                Return True
            End If
            dvFixedAssetLedgers = Nothing
        End If
        Return False
    End Function
    ''' <summary>
    ''' Enable=True disables the grid and Add/Edit/Delete and enables Save/Cancel; False does the
    ''' reverse. Group and account are writable only when editing a new rule, so an existing rule's
    ''' key cannot change, while the contra is writable whenever editing.
    ''' </summary>
    Private Sub EnableRVEditControls(ByVal Enable As Boolean)

        btnAdd.Enabled = Not Enable
        btnEdit.Enabled = Not Enable
        btnDelete.Enabled = Not Enable
        fgData.Enabled = Not Enable

        tjcboVoucherGroup.ReadOnly = Not (Enable And mblnAddNewRVRule)
        tjtxtAccount.ReadOnly = Not (Enable And mblnAddNewRVRule)
        tjtxtContra.ReadOnly = Not Enable

        btnSaveRVRules.Enabled = Enable
        btnCancelRVRules.Enabled = Enable

        ' EnableDisableAnalysisCodeControls reads btnSaveRVRules.Enabled, so it must run after
        ' that button is set above.
        EnableDisableAnalysisCodeControls()

        If Enable Then
            ' While editing, Enter saves and Escape cancels. Otherwise Enter starts Edit and
            ' Escape closes.
            Me.AcceptButton = btnSaveRVRules
            CancelButton = btnCancelRVRules
        Else
            Me.AcceptButton = btnEdit
            CancelButton = btnClose
        End If
    End Sub
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim iNewRowIndex As Integer

        ' Set before EnableRVEditControls so that group and account open for editing.
        mblnAddNewRVRule = True

        mdtRVRules.Rows.Add(mdtRVRules.NewRow)

        iNewRowIndex = mdtRVRules.Rows.Count - 1

        mdtRVRules.Rows(iNewRowIndex).Item("COMPANY") = FMACompany

        ' Setting fgData.Row can raise RowColChange, whose handler loads the selected row into the
        ' controls.
        fgData.Row = fgData.Rows.Count - 1

        EnableRVEditControls(True)

        tjcboVoucherGroup.Focus()

    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' A row index inside the fixed header rows means no rule is selected, so there is nothing
        ' to edit.
        If fgData.Row < fgData.Rows.Fixed Then
            Exit Sub
        End If
        EnableRVEditControls(True)

        ' Focus goes to the contra because group and account stay read-only when editing an
        ' existing rule.
        tjtxtContra.SetFocus()

    End Sub

    Private Sub btnSaveRVRules_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveRVRules.Click

        ' A failed save leaves the form in edit mode with the entered values.
        If SaveRVData() Then
            AfterSaveRV()
        End If

    End Sub

    Private Sub AfterSaveRV()
        ' Cleared before EnableRVEditControls(False) so group and account are not left writable.
        mblnAddNewRVRule = False
        EnableRVEditControls(False)
        fgData.Refresh()
        fgData.Focus()
    End Sub
    Private Sub btnCancelRVRules_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelRVRules.Click
        ' The prompt appears only when DataChangedRV reports changes, and answering No keeps
        ' editing.
        If DataChangedRV() Then
            If MsgBoxTJ((LGS("msgCancelConfirm", "Are you sure you want to cancel these changes?", TextSuffixes.tsNone)), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me.Text) = DialogResult.No Then
                Exit Sub
            End If
        End If

        CancelRVChanges()

        fgData.Focus()
    End Sub

    Private Sub CancelRVChanges()

        ' Discards pending edits on the table's binding manager. A rule being added also loses its
        ' grid row.
        Me.BindingContext.Item(mdtRVRules).CancelCurrentEdit()

        If mblnAddNewRVRule Then
            fgData.RemoveItem(fgData.Row)
            mblnAddNewRVRule = False
        End If

        EnableRVEditControls(False)

        ' Reloads the controls from whatever row is now selected, or blanks them when none is.
        PopulateControlsFromDBRV()

    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim sRuleName As String

        ' Runs only with a data row selected. The confirmation names the rule as "group /
        ' account".
        If (fgData.Row >= fgData.Rows.Fixed) Then

            sRuleName = CStr(fgData.Rows(fgData.Row).Item("VOUCHER_GROUP").ToString & " / " & fgData.Rows(fgData.Row).Item("ACCOUNT"))

            If MsgBoxTJ((LGS("msgDeleteConfirm", "Are you sure that you want to delete %1 ?", TextSuffixes.tsNone, sRuleName)), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me.Text) = DialogResult.Yes Then
                fgData.RemoveItem(fgData.Row)

                ' The edit is ended after the row is removed and before RVDatabaseUpdate, so the
                ' removal is part of what gets written.
                Me.BindingContext.Item(mdtRVRules).EndCurrentEdit()

                RVDatabaseUpdate()

                fgData.Refresh()

                PopulateControlsFromDBRV()

                fgData.Focus()
            End If

        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' With general changes, Yes reverts them and closes and No keeps the form open. With no
        ' changes it closes at once.
        If DataChangedGeneral() Then
            If MsgBoxTJ((LGS("msgCancelConfirm", "Are you sure you want to cancel these changes?", TextSuffixes.tsNone)), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me.Text) = DialogResult.Yes Then
                CancelChangesToGeneral()
                Me.Close()
            End If
        Else
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Added rows get Company and UpdatedBy on the insert command, and modified rows get UpdatedBy
    ''' on the update command. Other row states are left untouched. Parameters are looked up by
    ''' name, so both commands must define them.
    ''' </summary>
    Private Sub mdaRVRules_RowUpdating(ByVal sender As System.Object, ByVal e As System.Data.OleDb.OleDbRowUpdatingEventArgs) Handles mdaRVRules.RowUpdating
        Dim oMyDataAdapter As OleDb.OleDbDataAdapter

        If (e.Row.RowState = DataRowState.Added) Then
            oMyDataAdapter = CType(sender, OleDb.OleDbDataAdapter)

            oMyDataAdapter.InsertCommand.Parameters("Company").Value = FMACompany
            oMyDataAdapter.InsertCommand.Parameters("UpdatedBy").Value = gApp.CurrentFMAUser.UserID

        ElseIf (e.Row.RowState = DataRowState.Modified) Then
            oMyDataAdapter = CType(sender, OleDb.OleDbDataAdapter)

            oMyDataAdapter.UpdateCommand.Parameters("UpdatedBy").Value = gApp.CurrentFMAUser.UserID

        End If
    End Sub
    Private Sub frmSalesInvControls_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing

        ' When the client is auto-closing, LeaveTab is skipped. Otherwise a False from LeaveTab
        ' cancels the close.
        If Not FMAClient_Interface.IsFMAAutoClose Then
            e.Cancel = Not LeaveTab()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Close raises FormClosing, so LeaveTab is called again there unless the client is
        ' auto-closing.
        If LeaveTab() Then
            Me.Close()
        End If
    End Sub
    Private Sub PopulateControlsFromDBRV()

        ' With no data row, mdrRVRules is cleared and every control blanked, and the combo gets
        ' DBNull. Otherwise mdrRVRules becomes the DataRow behind the selected grid row.
        If fgData.Row < fgData.Rows.Fixed Then
            mdrRVRules = Nothing

            tjcboVoucherGroup.SelectedValue = DBNull.Value
            tjtxtAccount.Text = ""
            tjtxtContra.Text = ""
            tjtxtProject.Text = ""
            tjtxtCostCentre.Text = ""
            tjtxtACode.Text = ""

        Else
            mdrRVRules = CType(fgData.Rows(fgData.Row).DataSource, DataRowView).Row

            With mdrRVRules
                tjcboVoucherGroup.SelectedValue = .Item("VOUCHER_GROUP")
                tjtxtAccount.Text = CNullStr(.Item("ACCOUNT"))
                tjtxtContra.Text = CNullStr(.Item("CONTRA_ACCOUNT"))
                tjtxtProject.Text = CNullStr(.Item("PROJECT"))
                tjtxtCostCentre.Text = CNullStr(.Item("COST_CENTRE"))
                tjtxtACode.Text = CNullStr(.Item("A_CODE"))
            End With
        End If
    End Sub

    ''' <summary>
    ''' Writes into mdrRVRules, so PopulateControlsFromDBRV must have set it to a row first. Dots
    ''' are stripped from account and contra, and CStrToNull is applied to every text field.
    ''' </summary>
    Private Sub PopulateDBFromControlsRV()

        With mdrRVRules
            .Item("VOUCHER_GROUP") = tjcboVoucherGroup.SelectedValue
            .Item("ACCOUNT") = CStrToNull((tjtxtAccount.Text.Replace(".", "")))
            .Item("CONTRA_ACCOUNT") = CStrToNull((tjtxtContra.Text.Replace(".", "")))
            .Item("PROJECT") = CStrToNull(tjtxtProject.Text)
            .Item("COST_CENTRE") = CStrToNull(tjtxtCostCentre.Text)
            .Item("A_CODE") = CStrToNull(tjtxtACode.Text)

        End With
    End Sub
    Private Sub fgData_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgData.RowColChange, fgData.AfterSort
        ' mblnDataRefreshing suppresses reloading while data is being refreshed. AfterSort also
        ' reloads, since sorting can put a different record at the current row.
        If mblnDataRefreshing Then Exit Sub

        PopulateControlsFromDBRV()

    End Sub

    Private Sub frmSalesInvControls_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        With c1tabParameters
            ' On the standard parameters tab the document language gets focus, and on the deferred
            ' revenue tab the grid does.
            If .SelectedTab.Equals(c1tpStandardParameters) Then
                tjcboDocLanguage.SetFocus()
            End If
            If .SelectedTab.Equals(c1tpDeferredRevenue) Then
                fgData.Focus()
            End If
        End With
    End Sub

    Private Sub tjtxtContra_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjtxtContra.Validated
        ' The analysis rule depends on the contra, so the analysis boxes are re-evaluated whenever
        ' it changes.
        EnableDisableAnalysisCodeControls()
    End Sub

    Private Sub EnableDisableAnalysisCodeControls()

        ' Only in edit mode and with a validated account is each box opened according to the
        ' contra's analysis rule. In all other cases the three boxes become read-only.
        If btnSaveRVRules.Enabled = True AndAlso tjtxtAccount.FMAValidated Then
            Dim clsFMAData As New clsValidFMABookingCodes(FMACompany)
            tjtxtProject.ReadOnly = Not clsFMAData.AnalysisCodeAllowed(clsValidFMABookingCodes.AnalysisCodeType.fmaacProject, clsFMAData.FMAAnalysisRule(CNullStr(tjtxtContra.Text)), tjtxtCostCentre.Text)
            tjtxtCostCentre.ReadOnly = Not clsFMAData.AnalysisCodeAllowed(clsValidFMABookingCodes.AnalysisCodeType.fmaacCostCentre, clsFMAData.FMAAnalysisRule(CNullStr(tjtxtContra.Text)), tjtxtProject.Text)
            tjtxtACode.ReadOnly = Not clsFMAData.AnalysisCodeAllowed(clsValidFMABookingCodes.AnalysisCodeType.fmaacACode, clsFMAData.FMAAnalysisRule(CNullStr(tjtxtContra.Text)))
        Else
            tjtxtCostCentre.ReadOnly = True
            tjtxtProject.ReadOnly = True
            tjtxtACode.ReadOnly = True
        End If

        ' In edit mode a box that has become read-only is emptied, so a code its rule disallows is
        ' not saved. Focus then goes to the first writable box in the order cost centre, project,
        ' ACode.
        If btnSaveRVRules.Enabled = True Then
            If tjtxtCostCentre.ReadOnly Then
                tjtxtCostCentre.Text = ""
            End If
            If tjtxtProject.ReadOnly Then
                tjtxtProject.Text = ""
            End If
            If tjtxtACode.ReadOnly Then
                tjtxtACode.Text = ""
            End If
            If tjtxtCostCentre.ReadOnly = False Then
                tjtxtCostCentre.SetFocus()
            ElseIf tjtxtProject.ReadOnly = False Then
                tjtxtProject.SetFocus()
            ElseIf tjtxtACode.ReadOnly = False Then
                tjtxtACode.SetFocus()
            End If

        End If
    End Sub
End Class
