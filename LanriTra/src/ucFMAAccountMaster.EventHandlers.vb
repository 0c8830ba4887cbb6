Imports TJ.ActiveReports11

Partial Public Class ucFMAAccountMaster
    Inherits System.Windows.Forms.UserControl

#Region "Declarations - Form Specific"

#Region "Events"

    ''' <summary>
    ''' Runs ValidDelete first, then asks for confirmation, then calls DeleteData. Any message that
    ''' ValidDelete fills in is shown, and focus goes back to the account box without deleting
    ''' anything.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click

        'Deletes the selected Account
        Dim strMessage As String = ""

        Try

            If Not mClass.ValidDelete(strMessage) Then
                MsgBoxTJ(strMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                tjtxtAccount.SetFocus()
                Return
            End If

            strMessage = LGS("MsgDeleteAccount", "Are you sure you want to delete this Account?")

            ' The No answer, which the Button2 flag intends as the default, leaves the account
            ' untouched and returns focus to the account selector.
            If MsgBoxTJ(strMessage, MessageBoxButtons.YesNo + MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Title) = Windows.Forms.DialogResult.No Then
                tjtxtAccount.SetFocus()
                Return
            End If

            ' Delete is disabled before DeleteData runs. After a successful delete it stays off,
            ' because the Validated call below leaves no account selected.
            btnDelete.Enabled = False

            mEx = mClass.DeleteData()

            If mEx Is Nothing Then

                Me.Cursor = Cursors.WaitCursor

                'Reset Selection
                tjtxtAccount.Reset()
                tjtxtAccount.Text = ""
                ' The Validated handler is called directly with an empty account, so it runs its
                ' not-valid branch. That branch clears LedgerNo and AccountNo, disables Edit and
                ' Delete, and refreshes the now-empty screen.
                tjtxtAccount_Validated(tjtxtAccount, Nothing)

                'Set focus to Account
                tjtxtAccount.SetFocus()

                ' DoEvents lets the cleared screen repaint before the cursor goes back to normal.
                Application.DoEvents()
                Me.Cursor = Cursors.Default

            Else

                btnDelete.Enabled = True

                ' An inner exception whose Source is "TJ" is treated as a business rule failure:
                ' only its message is shown. Any other exception is rethrown to the Catch below,
                ' which shows the generic error together with the exception details.
                If mEx.InnerException IsNot Nothing AndAlso mEx.InnerException.Source = "TJ" Then
                    MsgBoxTJ(mEx.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                    mEx = Nothing
                End If

                If mEx IsNot Nothing Then Throw mEx

            End If

        Catch ex As Exception

            'Display error message
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", _
                     MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)

        End Try

    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        'Adds a new Account or amends an existing Account when the Save Button is clicked
        Dim strMessage As String = ""

        Try

            ' Save is disabled at once and the form is repainted, so a second click cannot start
            ' another save while this one runs.
            btnSave.Enabled = False
            Application.DoEvents()

            'Validates whether to save the account
            If ValidData(strMessage) = False Then
                ' A validator may reject the data without setting a message; in that case Save is
                ' simply re-enabled with nothing shown.
                If strMessage.Length > 0 Then MsgBoxTJ(strMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                btnSave.Enabled = True
                Return
            End If

            ' Edit mode is cleared before saving. The combo and text box Validated handlers only
            ' clear or copy dependent fields while mblnEditMode is set, so they no longer change
            ' values once saving has started.
            mblnEditMode = False

            ' For nominal accounts, an empty group name is filled from the group shown in the
            ' classification label before the data is saved.
            If IsNominal Then
                If tjtxtGroupName.Text.Trim.Length = 0 Then
                    tjtxtGroupName.Text = tjlblGroupName.Text
                End If
            End If

            'Save data
            mEx = mClass.SaveData()

            'Successful Save
            If mEx Is Nothing Then

                'This is the code for when adding a new code.
                If mClass.NewAccount Then

                    'Reset New Account flag
                    mClass.NewAccount = False

                    'Reset Processes to Amend and Account to added Account
                    'so that continuous Add functionality works and saved record is 
                    'displayed
                    mProcess = mProcesses.Amend
                    ' The saved account becomes the current one, and the process switches to
                    ' Amend, so the refresh after the Try block shows the record that was just
                    ' added.
                    mstrAccountNo = mClass.AccountNo

                    'Accrual Ledger
                    If mClass.AccrualLedger > "0" And mClass.AccrualLedger <> mClass.LedgerNo Then

                        'Get Account 
                        Dim strAccountNameAccrual As String = Strings.Right(mClass.AccountNo, 6)
                        ' The accrual account keeps the last six digits of the new account but
                        ' uses the accrual ledger. For example, account 3123456 with accrual
                        ' ledger 5 gives 5.123456. The test above is a string comparison, so only
                        ' accrual ledgers that sort after "0" and differ from the account's own
                        ' ledger get here.
                        Dim strAccrualAccount As String = mClass.AccrualLedger & "." & strAccountNameAccrual

                        ' An accrual account that already exists is only reported for information.
                        ' The save of the main account has already succeeded and is not undone.
                        If mClass.AccountExists(strAccrualAccount) Then

                            'Account already exists
                            strMessage = LGS("msgAlreadyExists", "%1 already exists.",
                                             TextSuffixes.tsNone, strAccrualAccount)
                            MsgBoxTJ(strMessage, MessageBoxButtons.OK, MessageBoxIcon.Information, Title)

                        Else

                            ' The prompt comes from the language text with the Z.XXXXXX
                            ' placeholder replaced by the accrual account number.
                            strMessage = LGS("W51-CREATE-ACCRUAL",
                                             "create accruals account Z.XXXXXX").Replace("Z.XXXXXX", strAccrualAccount)

                            If MsgBoxTJ(strMessage, MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                                        Title) = Windows.Forms.DialogResult.Yes Then

                                ' CopyData creates the accrual account from the account just
                                ' saved. If it succeeds, the current account number becomes the
                                ' accrual one without its dot, for example 5123456.
                                mEx = mClass.CopyData(strAccrualAccount)

                                If mEx Is Nothing Then

                                    mstrAccountNo = strAccrualAccount.Replace(".", "")

                                Else

                                    ' Uses the same "TJ" source rule as for the main save. If the
                                    ' copy fails with a business message, that message is shown
                                    ' and the main account stays saved.
                                    If mEx.InnerException IsNot Nothing AndAlso mEx.InnerException.Source = "TJ" Then
                                        MsgBoxTJ(mEx.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                                        mEx = Nothing
                                    End If

                                    If mEx IsNot Nothing Then Throw mEx

                                End If

                            End If

                        End If

                    End If

                    ' Clears the account selector state; its text is read again after the Try
                    ' block.
                    tjtxtAccount.Reset()

                    'Capture current Account Details in Amend Part
                    mClass.SetDataLoaded()

                End If

            Else

                ' If the save fails with a "TJ" business exception, only its message is shown.
                ' Edit mode is still off, and the code below still refreshes and returns to
                ' Enquiry.
                If mEx.InnerException IsNot Nothing AndAlso mEx.InnerException.Source = "TJ" Then

                    MsgBoxTJ(mEx.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                    mEx = Nothing

                End If

                If mEx IsNot Nothing Then Throw mEx

            End If

        Catch ex As Exception

            'Display error message
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", _
                     MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)

        End Try


        'Set wait Cursor
        Me.Cursor = Cursors.WaitCursor

        ' These lines run after every save attempt, whether it succeeded, failed or raised an
        ' error. They reload the account in the selector and always leave the screen in Enquiry
        ' mode.
        mClass.AccountNo = tjtxtAccount.Text

        RefreshData()

        'set default Cursor
        Me.Cursor = Cursors.Default

        'Default to Enquiry Mode
        SwitchProcess(mProcesses.Enquiry)

    End Sub

    ''' <summary>
    ''' Runs when the user has picked a ledger for a new account. It checks the automatic numbering
    ''' setup, then swaps the ledger combo for the ledger prefix label and the six-digit account
    ''' number box.
    ''' </summary>
    Private Sub tjcboLedger_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjcboLedger.Validated

        'Selects the Ledger to use for the New Account
        Try

            With tjcboLedger

                'Load Ledger Rules after Validation has occured
                If .SelectedValue IsNot Nothing And .FMAValidated = True Then

                    'Set Ledger
                    mClass.LedgerNo = .SelectedValue.ToString

                    'Initialise Account Number in Class
                    mClass.AccountNo = ""

                    ' With automatic numbering, an increment from 1 to 9 is rejected when a check
                    ' digit is configured. For example, increment 5 with check digit "1" shows the
                    ' error. An increment of 0, or one of 10 or more, passes this check.
                    If mClass.AutoNumbering Then

                        'Check if increment is greater than 0 and less than 10 and Check digit then log error message
                        If mClass.Increment > 0 And mClass.Increment < 10 AndAlso mClass.CheckDigit <> "0" Then

                            MsgBoxTJ(LGS("W51-T95-CD-ERR", "T95 - Check digit, but increment less than 10"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                            .SetFocus()
                            Return

                        End If

                        'Check whether Account Number can be allocated automatically
                        If Not mClass.OKToAddAccountNumber(mClass.LedgerNo.ToString) Then

                            'Invalid T.95 Setup - Unable to allocate account number
                            MsgBoxTJ(LGS("W51-T95-ACCNO-ALLOC-ERR", "Unable to allocate account number (T.95)"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)

                            ' Focus stays on the ledger combo and the screen is not switched to
                            ' Add mode, so the user must choose another ledger.
                            .SetFocus()
                            Return

                        End If

                    End If

                    lblLedger.Visible = False
                    tjcboLedger.Visible = False

                    lblAccountNo.Visible = True
                    ' The label shows the chosen ledger followed by a dot, for example "3.", as
                    ' the fixed first part of the account number.
                    lblLedgerNo.Text = .SelectedValue.ToString & "."
                    lblLedgerNo.Visible = True

                    tjtxtAccountNo.Text = ""
                    tjtxtAccountNo.Visible = True

                    ' With automatic numbering the user cannot type the number. Otherwise the box
                    ' is enabled and focused, and the TextChanged handler of the number box checks
                    ' what the user types.
                    If mClass.AutoNumbering Then
                        EnableControl(tjtxtAccountNo, False)
                    Else
                        EnableControl(tjtxtAccountNo, True)
                        tjtxtAccountNo.Focus()
                    End If

                    'Set Account Number
                    If mClass.AutoNumbering Then

                        ' The account selector keeps the current account number in mstrAccountNo.
                        ' It then shows the ledger followed by six spaces as a placeholder, which
                        ' AllowSpaces lets the box accept, before Add mode starts.
                        mClass.AccountNo = ""

                        'Load temporary Account Number
                        mstrAccountNo = tjtxtAccount.Text

                        tjtxtAccount.AllowSpaces = True
                        tjtxtAccount.Text = mClass.LedgerNo & StrDup(6, " ")

                        'Switch to Add Mode
                        SwitchProcess(mProcesses.AddNew)

                    End If

                End If

            End With

        Catch ex As Exception

            MsgBoxTJ("An error occurred while adding New Account in """ & sender.name & """.",
                     MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)

            'Default to Enquiry Mode
            SwitchProcess(mProcesses.Enquiry)

        End Try

    End Sub

    ''' <summary>
    ''' Fires on every keystroke but only acts once exactly six characters have been typed. If those
    ''' characters are not numeric, CInt throws and the Catch returns the screen to Enquiry mode.
    ''' </summary>
    Private Sub tjtxtAccountNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjtxtAccountNo.TextChanged

        Dim strAccountNo As String
        Dim strAccount As String

        'Validates the Account Number
        strAccountNo = lblAccountNo.Text.Replace(":", "")

        Try

            With tjtxtAccountNo

                'If Account Number then is entered then
                If .Text.Length = 6 Then

                    ' For nominal accounts, numbers 000000 to 000009 are refused; for example,
                    ' "000005" converts to 5 and is rejected. For other accounts, only 999999 on
                    ' ledger 9 is refused.
                    If IsNominal Then
                        'Cannot use 000000 to 000009
                        If CInt(.Text) >= 0 And CInt(.Text) < 10 Then
                            .SetFocus()
                            MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid", TextSuffixes.tsNone, strAccountNo), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                            Return
                        End If

                    Else
                        'Cannot use 9.999999
                        If CDbl(mClass.LedgerNo) = 9 And CInt(.Text) = 999999 Then
                            .SetFocus()
                            MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid", TextSuffixes.tsNone, strAccountNo), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                            Return
                        End If
                    End If

                    strAccountNo = .Text

                    ' A check digit setting other than "0" lets CalculateCheckDigit turn the six
                    ' typed digits into the stored number. The result is prefixed with the ledger,
                    ' so ledger 3 with a number of 123456 gives an account built from "3" and the
                    ' calculated digits.
                    If mClass.CheckDigit <> "0" Then
                        strAccountNo = mClass.CalculateCheckDigit(strAccountNo)
                    End If

                    strAccount = mClass.LedgerNo & strAccountNo

                    ' A duplicate keeps focus in the number box. The class account number stays
                    ' empty, so nothing can be saved until a free number is typed.
                    If mClass.AccountExists(strAccount) Then

                        'Account already exists
                        MsgBoxTJ(LGS("msgAlreadyExists", "already exists.",
                                     TextSuffixes.tsNone,
                                     LGS("litAccount", "Account") & " " &
                                     mClass.LedgerNo & "." & strAccountNo),
                                     MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                        tjtxtAccountNo.SetFocus()

                        Return
                    End If

                    ' The full number is written into both the class and the account selector.
                    ' Spaces are no longer allowed because the placeholder has been replaced by
                    ' the real number.
                    mClass.AccountNo = strAccount
                    mstrAccountNo = strAccountNo

                    tjtxtAccount.AllowSpaces = False
                    tjtxtAccount.Text = strAccount

                    ' Nominal accounts show the class name, group name and class analysis rule
                    ' that the class works out for the new account number.
                    If IsNominal Then
                        'Load classification
                        tjlblClassName.Text = mClass.ClassName
                        tjlblGroupName.Text = mClass.GroupName
                        tjlblAnalysisRuleForClass.Text = mClass.ClassRule
                    End If

                    SwitchProcess(mProcesses.AddNew)

                End If

            End With

        Catch ex As Exception

            'Display error message
            MsgBoxTJ("An error occurred while adding New Account in """ & sender.name & """.",
                     MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)

            'Default to Enquiry Mode
            SwitchProcess(mProcesses.Enquiry)

        End Try

    End Sub

    ''' <summary>
    ''' Checks the account typed or looked up in the selector and then always reloads the screen
    ''' through RefreshData. The ledger is taken from the first character, and an error message is
    ''' only shown after the refresh.
    ''' </summary>
    Private Sub tjtxtAccount_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjtxtAccount.Validated

        Dim blnValid As Boolean = True
        Dim strMessage As String = ""

        'Validates the Account Number and generates records
        Try

            With tjtxtAccount

                'Validate Account
                If .Text.Trim.Length > 0 And IsNumericTJ(.Text.Trim) Then

                    'Set Ledger
                    mClass.LedgerNo = Microsoft.VisualBasic.Left(.Text, 1)
                    tjlblAccount.Text = ""

                    ' For new accounts the selector holds the number that was just built, so the
                    ' existence and access checks are skipped.
                    If Not mClass.NewAccount Then

                        ' The all-zero account is treated as nonexistent for every account type
                        ' except company accounts; the dots are removed before the comparison.
                        If .Text.Trim.Replace(".", "") = "0000000" And Not mClass.IsCompany Then

                            'Nonexistent account
                            tjlblAccount.Text = LGS("msgAccountNonexistent", "Nonexistent account")
                            blnValid = False

                        End If

                        ' Ledger access is checked with the first character only. Nominal accounts
                        ' are then checked again over the full account number, and only if the
                        ' ledger check passed.
                        If IsAccountRangeAllowed("LEDG", FMACompany, Strings.Left(.Text, 1), "A") = False Then

                            'Access not permitted
                            strMessage = LGS("W51-MESS-E15", "Access not permitted")
                            blnValid = False

                        End If

                        If blnValid Then

                            If IsNominal Then
                                If IsAccountRangeAllowed("NOM", FMACompany, .Text.Trim, "A") = False Then

                                    'Access not permitted
                                    strMessage = LGS("W51-MESS-E15", "Access not permitted")
                                    blnValid = False

                                End If
                            End If

                        End If

                        If blnValid Then

                            ' Only an account that the selector's own lookup has confirmed becomes
                            ' the class account. Otherwise the nonexistent text is shown only once
                            ' at least seven characters are present, the ledger digit plus six, so
                            ' partial input shows nothing.
                            If .FMAValidated Then

                                'New Account selected
                                mClass.AccountNo = .Text.Trim
                                MostRecentlyUsed(.FMADescription) = .Text.Trim

                            Else

                                'Nonexistent account
                                If .Text.Trim.Length >= 7 Then
                                    tjlblAccount.Text = LGS("msgAccountNonexistent", "Nonexistent account")
                                End If
                                blnValid = False

                            End If

                        End If

                        ' Any failed check clears the ledger and account in the class and disables
                        ' Edit and Delete, so RefreshData below shows an empty record.
                        If blnValid = False Then

                            'Account not valid
                            mClass.LedgerNo = ""
                            mClass.AccountNo = ""

                            'Disable Edit and Delete Buttons
                            btnEdit.Enabled = False
                            btnDelete.Enabled = False

                        End If

                    End If

                Else

                    'Account not valid
                    mClass.LedgerNo = ""
                    mClass.AccountNo = ""

                    'Do not display Account Name
                    tjlblAccount.Text = ""

                    'Disable Edit and Delete Buttons
                    btnEdit.Enabled = False
                    btnDelete.Enabled = False

                End If

            End With

            Me.Cursor = Cursors.WaitCursor

            RefreshData()
            Application.DoEvents()

            Me.Cursor = Cursors.Default

            If strMessage.Length > 0 Then
                MsgBoxTJ(strMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
            End If

        Catch ex As Exception

            'Display error message
            MsgBoxTJ("An error occurred while selecting Account.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)

        End Try

    End Sub

    ''' <summary>
    ''' One handler serves every combo on the form and chooses its action by the sender. Nominal
    ''' accounts react to currency, analysis rule and analysis type; non-company accounts react to
    ''' country and bank country; all types get a tooltip.
    ''' </summary>
    Private Sub tjCombo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles tjcboLanguage.Validated, tjcboCurrency_2.Validated,
                tjcboCountry_2.Validated, tjcboCurrency_1.Validated,
                tjcboRevaluation.Validated, tjcboAnalysisRule.Validated,
                tjcboAnalysisType.Validated, tjcboYearEndExcept.Validated,
                tjcboReportingLine.Validated, tjcboBudgetCode.Validated,
                tjcboSelectorB.Validated, tjcboSelectorA.Validated,
                tjcboAdminCode.Validated, tjcboReportingCode.Validated,
                tjcboBankCountry_2.Validated, tjcboPayType.Validated,
                tjcboPayTerms.Validated, tjcboTaxCountry_2.Validated,
                tjcboTaxType.Validated, tjcboStatus_1.Validated, tjcboStatus_2.Validated,
                tjcboCurrency_0.Validated, tjcboCountry_0.Validated,
                tjcboTaxCountry_0.Validated, tjcboBankCountry_0.Validated

        Dim cboCombo As ucTJCombo

        Try

            cboCombo = sender

            If IsNominal Then

                ' The revaluation choice is cleared and its enabled state reset only while
                ' editing. The revaluation label, however, always follows ChangeRevaluation,
                ' including in Enquiry mode.
                If cboCombo.Equals(tjcboCurrency_1) Then

                    If mblnEditMode Then
                        tjcboRevaluation.SelectedValue = Nothing
                        EnableControl(tjcboRevaluation, mClass.ChangeRevaluation)
                    End If

                    tjlblRevalutaion.Visible = mClass.ChangeRevaluation

                ElseIf cboCombo.Equals(tjcboAnalysisRule) Then

                    Dim blnAnalysisTypesLoaded As Boolean = False

                    If mblnEditMode Then
                        tjcboAnalysisType.SelectedValue = Nothing
                    End If

                    If cboCombo.SelectedValue IsNot Nothing Then

                        ' Analysis types are loaded for the selected rule when its value is
                        ' numeric or alphanumeric. Otherwise, or when nothing is selected, they
                        ' are loaded for the class rule code, and the class-rule label moves to
                        ' match.
                        If IsNumericTJ(cboCombo.SelectedValue) Or IsAlphaNumeric(cboCombo.SelectedValue) Then

                            tjcboAnalysisType.LoadCombo(FMACompany, "", mClass.GetAnalysisTypes(cboCombo.SelectedValue.ToString))

                            tjlblAnalysisRuleForClass.Left = lblStatus_1.Left
                            blnAnalysisTypesLoaded = True

                        End If

                    End If

                    If Not blnAnalysisTypesLoaded Then
                        tjcboAnalysisType.LoadCombo(FMACompany, "", mClass.GetAnalysisTypes(mClass.ClassRuleCode))
                        tjlblAnalysisRuleForClass.Left = tjlblAnalysisType.Left
                    End If

                ElseIf cboCombo.Equals(tjcboAnalysisType) Then

                    ' Changing the analysis type while editing clears all four analysis codes, so
                    ' no code from the previous type stays behind.
                    If mblnEditMode Then

                        tjtxtProject.Text = ""
                        tjtxtCostCentre.Text = ""
                        tjtxtACode.Text = ""
                        tjtxtFixedAsset.Text = ""

                    End If

                    If cboCombo.SelectedValue IsNot Nothing Then

                        ' When the project box is shown, the cost centre box is placed 10 pixels
                        ' to its right. Otherwise the cost centre box takes the project box's
                        ' position. Each box's visibility follows what the class reports for the
                        ' selected type.
                        If mClass.IsProject(cboCombo.SelectedValue.ToString) Then
                            tjtxtCostCentre.Left = tjtxtProject.Left + tjtxtProject.Width + 10
                        Else
                            tjtxtCostCentre.Left = tjtxtProject.Left
                        End If

                        tjtxtProject.Visible = mClass.IsProject(cboCombo.SelectedValue.ToString)
                        tjtxtCostCentre.Visible = mClass.IsCostCentre(cboCombo.SelectedValue.ToString)
                        tjtxtACode.Visible = mClass.IsACode(cboCombo.SelectedValue.ToString)
                        tjtxtFixedAsset.Visible = mClass.IsFixedAsset(cboCombo.SelectedValue.ToString)

                    Else

                        tjtxtProject.Visible = False
                        tjtxtCostCentre.Visible = False
                        tjtxtACode.Visible = False
                        tjtxtFixedAsset.Visible = False

                    End If

                End If

            ElseIf Not IsCompany Then

                If cboCombo.Equals(tjcboCountry_2) Then

                    If mblnEditMode Then
                        tjtxtAddressLine_6.Text = cboCombo.FMADescription
                    End If

                ElseIf cboCombo.Equals(tjcboBankCountry_2) Then

                    ' Changing the bank country while editing clears the four bank codes.
                    ' RefreshBankDetails is then called with the selected country, or an empty
                    ' string when there is none, and the same separator arguments.
                    If mblnEditMode Then

                        tjtxtBankCode_1.Text = ""
                        tjtxtBankCode_2.Text = ""
                        tjtxtBankCode_3.Text = ""
                        tjtxtBankCode_4.Text = ""

                    End If

                    If tjcboBankCountry_2.SelectedValue IsNot Nothing Then
                        mClass.RefreshBankDetails(tjcboBankCountry_2.SelectedValue.ToString, "", ",", ";")
                    Else
                        mClass.RefreshBankDetails("", "", ",", ";")
                    End If

                End If

            End If

            ' The tooltip is updated only for a confirmed selection, so an unconfirmed entry keeps
            ' the previous tooltip.
            If cboCombo.FMAValidated Then
                ToolTip.SetToolTip(cboCombo.txtText, cboCombo.FMADescription)
            End If

            cboCombo = Nothing

        Catch ex As Exception

            'Display error message
            MsgBoxTJ("An error occurred while selecting """ & sender.name & """.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)

        End Try

    End Sub

    ''' <summary>
    ''' Search boxes only update their tooltip. Plain text boxes, while editing, copy the second
    ''' account name or the postcode into an empty address line.
    ''' </summary>
    Private Sub tjTextBox_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles tjtxtAccountName_1.Validated, tjtxtAccountName_2.Validated, tjtxtPostCode_0.Validated,
                tjtxtPostCode_2.Validated, tjtxtRelatedAccount.Validated,
                tjtxtAccrualAccount.Validated, tjtxtCostCentre.Validated,
                tjtxtAlternateAccount.Validated, tjtxtProject.Validated,
                tjtxtACode.Validated, tjtxtFixedAsset.Validated, tjtxtInvoiceContra_4.Validated,
                tjtxtInvoiceContra_3.Validated, tjtxtInvoiceContra_2.Validated,
                tjtxtInvoiceContra_1.Validated, tjtxtPayAccount.Validated

        Dim txtText As ucTJTextBox

        Try

            txtText = sender

            If txtText.IsSearch Then

                If txtText.FMAValidated Then
                    ToolTip.SetToolTip(txtText.txtText, txtText.FMADescription)
                Else
                    ToolTip.SetToolTip(txtText.txtText, "")
                End If

            Else

                If mblnEditMode Then

                    If txtText.Equals(tjtxtAccountName_2) And Not IsNominal Then

                        If txtText.Text.Length > 0 AndAlso
                            tjtxtAddressLine_1.Text.Length = 0 Then

                            tjtxtAddressLine_1.Text = txtText.Text

                        End If

                    ElseIf txtText.Equals(tjtxtPostCode_2) Then

                        If txtText.Text.Length > 0 And tjcboCountry_2 IsNot Nothing And mClass.NewAccount Then

                            Dim intLine As Integer = 5

                            Dim objTemp As Object = tjcboCountry_2.GetFMAValue("POSTCODE_LINE")

                            If objTemp IsNot Nothing AndAlso IsNumericTJ(objTemp) Then
                                intLine = CInt(objTemp)
                            End If

                            If intLine > 0 AndAlso tjtxtAddressLine(intLine, 0).Text.Length = 0 Then

                                tjtxtAddressLine(intLine, 0).Text = txtText.Text

                                'Address Line entered
                            End If

                        End If

                    End If

                End If

            End If

            txtText = Nothing

        Catch ex As Exception

            'Display error message
            MsgBoxTJ("An error occurred while selecting """ & sender.name & """.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)

        End Try

    End Sub

    ''' <summary>
    ''' Any value that is not numeric, including an empty box, is turned into 0, so the credit limit
    ''' always holds a number.
    ''' </summary>
    Private Sub tjnumCreditLimit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjnumCreditLimit.TextChanged

        'Ensures that the Number is set to zero
        With Me.tjnumCreditLimit

            If IsNumericTJ(.Value) = False Then .Value = 0

        End With

    End Sub

    ''' <summary>
    ''' While a confirmed search box has focus, the long description label shows its description for
    ''' nominal accounts or its NAME_ADDRESS value for other accounts. The LostFocus handler below
    ''' clears the label again.
    ''' </summary>
    Private Sub tjtxtTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjtxtInvoiceContra_4.GotFocus, tjtxtInvoiceContra_3.GotFocus, tjtxtInvoiceContra_2.GotFocus, tjtxtInvoiceContra_1.GotFocus, tjtxtRelatedAccount.GotFocus, tjtxtFixedAsset.GotFocus, tjtxtCostCentre.GotFocus, tjtxtAccrualAccount.GotFocus, tjtxtAlternateAccount.GotFocus, tjtxtProject.GotFocus, tjtxtACode.GotFocus, tjtxtPayAccount.GotFocus
        Dim txtText As ucTJTextBox

        txtText = sender

        If txtText.IsSearch Then

            If txtText.FMAValidated Then

                If IsNominal Then
                    tjlblLongDescription.Text = txtText.FMADescription
                Else
                    tjlblLongDescription.Text = txtText.GetFMAValue("NAME_ADDRESS")
                End If


            Else
                tjlblLongDescription.Text = ""
            End If

        End If

        txtText = Nothing

    End Sub

    Private Sub tjtxtTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjtxtInvoiceContra_4.LostFocus, tjtxtInvoiceContra_3.LostFocus, tjtxtInvoiceContra_2.LostFocus, tjtxtInvoiceContra_1.LostFocus, tjtxtRelatedAccount.LostFocus, tjtxtFixedAsset.LostFocus, tjtxtCostCentre.LostFocus, tjtxtAccrualAccount.LostFocus, tjtxtAlternateAccount.LostFocus, tjtxtProject.LostFocus, tjtxtACode.LostFocus, tjtxtPayAccount.LostFocus
        tjlblLongDescription.Text = ""
    End Sub

    ''' <summary>
    ''' Tab index i is shown on panel mpnlData(i + 3). The old panel is hidden and the new one
    ''' shown, and On Error Resume Next ignores any error while swapping them.
    ''' </summary>
    Private Sub c1tabData_SelectedIndexChanging(sender As Object, e As C1.Win.C1Command.SelectedIndexChangingEventArgs) Handles c1tabData.SelectedIndexChanging
        'Show the selected tabData panel
        On Error Resume Next

        If c1tabData.SelectedIndex >= 0 Then
            mpnlData(c1tabData.SelectedIndex + 3).Hide()
            Application.DoEvents()
            mpnlData(e.NewIndex + 3).Show()
        End If

    End Sub

    'Start Function ValidData()
    Private Function ValidData(ByRef Msg As String) As Boolean

        'Description: Function to check if all the data enters are valid for Account Master

        If IsCompany Then
            ' Company is tested first, then nominal; all other accounts are validated as
            ' subledgers. The chosen validator fills Msg by reference, and btnSave_Click shows it.
            If ValidCompany(Msg) = False Then Return False
        ElseIf IsNominal Then
            If ValidNominal(Msg) = False Then Return False
        Else
            If ValidSubledger(Msg) = False Then Return False
        End If

        Return True

    End Function
    'End Function ValidData()

#End Region

#End Region

End Class
