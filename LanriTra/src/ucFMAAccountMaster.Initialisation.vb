Imports LanriTra.clsFMAAccountMaster
Imports LanriTra.modFMAData
Imports LanriTra.modFormatting
Imports TJCharacterTranslation
Imports C1.Win.C1List


Partial Public Class ucFMAAccountMaster
    Inherits System.Windows.Forms.UserControl

    Friend Sub CheckForAccountNotes(Optional ByVal Company As String = "", _
                                 Optional ByVal Account As String = "", _
                                 Optional LatestNoteDate As Date = Nothing, _
                                 Optional LatestNoteAuth As String = "", _
                                 Optional LatestNoteText As String = "")

        ' The panel shows only when this test passes and LatestNoteText is non-empty, so the
        ' no-argument call made when a ledger is being chosen always takes the Else branch and
        ' hides any note left over from the previous account.
        If IsDate(LatestNoteDate) And LatestNoteText.Length > 0 Then
            ' The label reads as the translated "Note" literal with a colon suffix, then the note
            ' date in the UI date format, then the author followed by a colon. The note text
            ' itself goes in the box below it.
            lblAccNotes.Text = LGS("litNote", "Note", modLanguage.TextSuffixes.tsColon) & " " & Format(LatestNoteDate, GetUIDateFormatstr) & _
                                " " & LatestNoteAuth & ":"
            txtAccNotes.Text = LatestNoteText
            txtAccNotes.BackColor = SystemColors.Info
            pnlAccNotes.BackColor = SystemColors.Info
            pnlAccNotes.Visible = True
            ' DoEvents runs before and after the height change, so pending messages are processed
            ' once the panel is made visible and again once it grows to 50 pixels.
            System.Windows.Forms.Application.DoEvents()
            pnlAccNotes.Height = 50
            System.Windows.Forms.Application.DoEvents()
            lblVewAccountNotes.Text = LGS("litOpenAccountNotes", "Open Account Notes")
            ' Right-aligns the "Open Account Notes" label 10 pixels inside the panel. For example,
            ' a panel 400 wide and a label 100 wide gives Left = 290.
            lblVewAccountNotes.Left = pnlAccNotes.Width - lblVewAccountNotes.Width - 10
        Else
            ' Collapsing the height to zero as well as hiding the panel means it takes up no space
            ' in the layout.
            pnlAccNotes.Height = 0
            pnlAccNotes.Visible = False
        End If

    End Sub
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Re-lays out the control on every resize: the button bar is pinned to the bottom, the data
    ''' area fills what is above it, and the buttons are lined up from the right.
    ''' </summary>
    Private Sub Me_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize

        ' On Error Resume Next


        '   Adjust width of data pnls so that the centre bit is centred
        pnlBottom.SetBounds(0, Me.DisplayRectangle.Height - pnlBottom.Height, Me.DisplayRectangle.Width, pnlBottom.Height)

        ' The data area ends 5 pixels above the button bar. For a display height of 600 and a bar
        ' height of 40, the bar's top is 560 and pnlData is 555 high.
        pnlData.SetBounds(0, 0, Me.DisplayRectangle.Width, pnlBottom.Top - 5)

        ' The tab control and the nine divider lines are stretched to the full display width. Only
        ' their width changes; their positions stay as they are.
        c1tabData.Width = Me.DisplayRectangle.Width
        linData_1.Width = Me.DisplayRectangle.Width
        linData_2.Width = Me.DisplayRectangle.Width
        linData_3.Width = Me.DisplayRectangle.Width
        linData_4.Width = Me.DisplayRectangle.Width
        linData_5.Width = Me.DisplayRectangle.Width
        linData_6.Width = Me.DisplayRectangle.Width
        linData_7.Width = Me.DisplayRectangle.Width
        linData_8.Width = Me.DisplayRectangle.Width
        linData_9.Width = Me.DisplayRectangle.Width

        With pnlBottom

            ' Buttons are placed right to left with 10-pixel gaps. With a bar 800 wide and buttons
            ' 75 wide, Delete is at 715, Edit at 630 and Add at 545.
            btnDelete.Left = .Width - btnDelete.Width - 10
            btnEdit.Left = btnDelete.Left - btnEdit.Width - 10
            btnAdd.Left = btnEdit.Left - btnAdd.Width - 10
            ' Cancel takes Edit's slot and Save sits just left of Cancel. SwitchProcess only ever
            ' shows Add/Edit/Delete or Save/Cancel, never both sets, so the two pairs can share
            ' the same space.
            btnCancel.Left = btnEdit.Left
            btnSave.Left = btnCancel.Left - btnSave.Width - 10

        End With


    End Sub

    ''' <summary>
    ''' Sets up the screen for one ledger kind and returns the translated caption through
    ''' HeaderText. It returns True on success. If anything throws, it shows a message and falls
    ''' through to the default False.
    ''' </summary>
    Friend Function Initialised(ByVal Enquiry As Boolean, Optional ByRef HeaderText As String = "", Optional ByVal AccountType As String = "", Optional ByVal MenuNo As String = "000", Optional ByVal Switch As String = "") As Boolean
        Try

            Dim lngLoopTab As Integer
            Dim TabTitle As Boolean
            Dim PanelShown As Boolean
            ' The enquiry flag and switch are stored first, before any control setup runs.
            mblnIsEnquiry = Enquiry
            mstrSwitch = Switch

            SetBackColour(Me)

            ' mClass has to exist and be initialised before InitialiseControls, which reads
            ' mClass.GetAnalysisTypes and writes mClass.CurrencyData.
            mClass = New clsFMAAccountMaster

            mClass.Initialise(Me, FMACompany, DecimalPlaces, MenuNo)

            mClass.AccountType = AccountType

            If IsCompany Then
                Me.AccessibleDescription = LGS("litFMACompanyMaster", "FMA Company Master")
            Else
                Me.AccessibleDescription = LGS("litAccountMasterData", "Account Master Data")
            End If
            HeaderText = Me.AccessibleDescription

            InitialiseControls(FMACompany)

            EnableControls(False)


            If IsCompany Then
                ' The company record has the fixed account number "0000000". The account picker
                ' and New Account button are hidden, because there is only ever one company
                ' record.
                mstrAccountNo = "0000000"
                pnlAccount.Visible = False
                btnAdd.Visible = False
            Else


                ' The account search box is limited to the ledger kind being maintained. If none
                ' of the three tests matches, it falls back to the general subledger search.
                If IsNominal Then
                    tjtxtAccount.TextBoxType = ucTJTextBox.TextBoxTypes.SEARCH_NOMINAL_ACCOUNT
                ElseIf IsCreditor Then
                    tjtxtAccount.TextBoxType = ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_CREDITORS
                ElseIf IsDebtor Then
                    tjtxtAccount.TextBoxType = ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_DEBTORS
                Else
                    tjtxtAccount.TextBoxType = ucTJTextBox.TextBoxTypes.SEARCH_SUBLEDGER_ACCOUNT
                End If

                EnableControl(tjtxtAccount, True)
            End If


            ' When an account number is already known (always the case for the company), it is
            ' placed in the lookup box.
            If mstrAccountNo.Length > 0 Then
                tjtxtAccount.Text = mstrAccountNo
            End If

            TabTitle = False
            PanelShown = False
            ' Panels are translated only where they apply. Panel 0 is for the company only, panel
            ' 1 for nominal accounts only, and panels 2 to 4 always. For a nominal account, that
            ' means indexes 1, 2, 3 and 4 are refreshed and 0 is skipped.
            For lngLoopTab = 0 To 4
                If (IsCompany And lngLoopTab = 0) Or (IsNominal And lngLoopTab = 1) Or lngLoopTab > 1 Then
                    'loop thro tabs / pnls and translate
                    RefreshPanel(mpnlData(lngLoopTab), TabTitle, PanelShown)
                End If
            Next lngLoopTab

            Return True

        Catch ex As Exception
            MsgBoxTJ("An error occurred while loading tab.", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation, Title, , , ex)
        End Try

    End Function

    Private Sub InitialiseControls(ByVal Company As String)

        Dim lngDataSpace As Integer
        Dim lngIndex As Integer

        '   initialise text boxes to refer to this company
        tjtxtAccount.FMACompany = FMACompany
        ' Every lookup box is pointed at the same company, so searches and validations stay within
        ' it.
        tjtxtProject.FMACompany = FMACompany
        tjtxtCostCentre.FMACompany = FMACompany
        tjtxtACode.FMACompany = FMACompany
        tjtxtFixedAsset.FMACompany = FMACompany
        tjtxtRelatedAccount.FMACompany = FMACompany
        tjtxtAccrualAccount.FMACompany = FMACompany
        tjtxtInvoiceContra_1.FMACompany = FMACompany
        tjtxtInvoiceContra_2.FMACompany = FMACompany
        tjtxtInvoiceContra_3.FMACompany = FMACompany
        tjtxtInvoiceContra_4.FMACompany = FMACompany
        tjtxtPayAccount.FMACompany = FMACompany

        ' The filter for the ledger combo depends on the account kind. Nominal uses ledger 0, a
        ' subledger uses any ledger above 0, creditors use type '2' and debtors use type '1'.
        ' Because IsSubledger is tested before IsCreditor and IsDebtor, the plain subledger filter
        ' wins when more than one of them is true.
        If IsNominal Then
            tjcboLedger.LoadCombo(FMACompany, "T95_LEDGER=0")
        ElseIf IsSubledger Then
            tjcboLedger.LoadCombo(FMACompany, "T95_LEDGER>0")
        ElseIf IsCreditor Then
            tjcboLedger.LoadCombo(FMACompany, " AND T95_LEDGER>0 AND T95_ACCOUNT_TYPE='2'")
        ElseIf IsDebtor Then
            tjcboLedger.LoadCombo(FMACompany, " AND T95_LEDGER>0 AND T95_ACCOUNT_TYPE='1'")
        Else
            tjcboLedger.LoadCombo(FMACompany)
        End If

        tjcboStatus_1.LoadCombo(FMACompany)
        tjcboStatus_2.LoadCombo(FMACompany)
        tjcboCurrency_0.LoadCombo(FMACompany)
        tjcboCurrency_1.LoadCombo(FMACompany)
        tjcboCurrency_2.LoadCombo(FMACompany)
        ' The currency table is copied only after tjcboCurrency_2 has been loaded. Moving this
        ' line above that load would hand mClass an unfilled table.
        mClass.CurrencyData = tjcboCurrency_2.CopyDataTable
        tjcboRevaluation.LoadCombo(FMACompany)
        tjcboAnalysisRule.LoadCombo(FMACompany)
        tjcboYearEndExcept.LoadCombo(FMACompany)

        tjcboReportingLine.LoadCombo(FMACompany)
        tjcboBudgetCode.LoadCombo(FMACompany)
        tjcboCountry_0.LoadCombo(FMACompany)
        tjcboCountry_2.LoadCombo(FMACompany)
        tjcboLanguage.LoadCombo(FMACompany)
        tjcboReportingCode.LoadCombo(FMACompany)
        tjcboAdminCode.LoadCombo(FMACompany)
        ' Tax types whose T91_USAGE is 'N' are left out of the choice.
        tjcboTaxType.LoadCombo(FMACompany, " AND T91_USAGE <> 'N'")
        tjcboTaxCountry_0.LoadCombo(FMACompany)
        tjcboTaxCountry_2.LoadCombo(FMACompany)
        ' These four combos are filled from data passed in directly rather than by a filter
        ' string.
        tjcboAnalysisType.LoadCombo(FMACompany, , mClass.GetAnalysisTypes)
        tjcboPayTerms.LoadCombo(FMACompany, , GetPayTerms(FMACompany))
        tjcboBankCountry_0.LoadCombo(FMACompany, , GetBankCountry(FMACompany))
        tjcboBankCountry_2.LoadCombo(FMACompany, , GetBankCountry(FMACompany))

        pnlNewAccount.Left = 0

        ' Label captions in the new-account and account panels are translated before the data
        ' panels are.
        InitialisePanel(pnlNewAccount)
        InitialisePanel(pnlAccount)

        ' All five data panels are translated, but only the first three are hidden here. Panels 3
        ' and 4 keep whatever visibility they were designed with.
        For lngIndex = 0 To 4
            InitialisePanel(mpnlData(lngIndex))
            If lngIndex < 3 Then mpnlData(lngIndex).Visible = False

        Next


        ' Fixed heights are set for the company, nominal and ledger account panels.
        mpnlData(0).Height = 350
        mpnlData(1).Height = 375
        mpnlData(2).Height = 515

        lngDataSpace = 5

        '   allow any extra space to be placed where necessary

        lblVatCountry_2.Left = tjcboTaxCountry_2.Left - lblVatCountry_2.Width - lngDataSpace
        ' Each label is right-aligned against its control with a 5-pixel gap. For a control at
        ' Left 200 and a label 80 wide, the label's Left becomes 115.
        lblVATNumber_2.Left = tjtxtTaxNumber_2.Left - lblVATNumber_2.Width - lngDataSpace
        lblAdminCode.Left = tjcboAdminCode.Left - lblAdminCode.Width - lngDataSpace
        lblReference_2.Left = tjtxtAccountRef_2.Left - lblReference_2.Width - lngDataSpace
        lblSelectorB.Left = tjcboSelectorB.Left - lblSelectorB.Width - lngDataSpace
        lblTelephone_2.Left = tjtxtTelephone_2.Left - lblTelephone_2.Width - lngDataSpace
        lblFax_2.Left = tjtxtFax_2.Left - lblFax_2.Width - lngDataSpace
        lblCertificateReference.Left = tjtxtCertificateRef.Left - lblCertificateReference.Width - lngDataSpace


        'Load first tab
        c1tabData.SelectedIndex = 0
        c1tabDataPage_1.Text = LGS("LitTabPrimaryData", "Primary Data")
        ' The second tab caption joins two translated literals with a slash, giving for example
        ' "Reporting/Contact".
        c1tabDataPage_2.Text = LGS("litReporting", "Reporting") & "/" & LGS("litContact", "Contact")

        'We always have to do the static first line address
        EnableControl(tjtxtAddressLine_6, False)

        'Make sure buttons are correct

        If IsEnquiry Then
            ' In enquiry mode the whole button bar is hidden, so none of the add, amend, save or
            ' cancel paths can be reached.
            pnlBottom.Visible = False
        Else
            btnAdd.Enabled = True
            btnAdd.Text = LGS("cmdNewAccount", "New Account") 'New Account
            btnEdit.Text = LGS("cmdAmend", "Amend") 'Amend
            btnDelete.Text = LGS("cmdDelete", "Delete") 'Delete
            btnSave.Text = LGS("cmdSave", "Save") 'Save
            btnCancel.Text = LGS("cmdCancel", "Cancel") 'Cancel

        End If

    End Sub

    ''' <summary>
    ''' Translates only the panel's direct child labels, and only those with a non-empty
    ''' AccessibleDescription. That description is the translation key and the designer text is the
    ''' fallback. Labels inside nested containers are not visited.
    ''' </summary>
    Private Sub InitialisePanel(ByRef pnl As System.Windows.Forms.Panel)

        Dim enmSuffix As modLanguage.TextSuffixes = modLanguage.TextSuffixes.tsNone

        With pnl
            For Each ctlNew As Object In .Controls
                If ctlNew.AccessibleDescription IsNot Nothing And TypeOf (ctlNew) Is Label Then
                    If ctlNew.AccessibleDescription.length > 0 Then
                        'if colon present on screen but not in literal, save it (find suffix)
                        If InStr(ctlNew.text, ":") > 0 Then
                            ' If the on-screen caption contains a colon, the colon suffix is
                            ' requested so it survives translation. The suffix is reset to none
                            ' for every label that has no colon.
                            enmSuffix = modLanguage.TextSuffixes.tsColon
                        Else
                            enmSuffix = modLanguage.TextSuffixes.tsNone
                        End If
                        ctlNew.Text = LGS(ctlNew.AccessibleDescription, ctlNew.text, enmSuffix)
                    End If
                End If

            Next ctlNew

        End With


    End Sub


    ''' <summary>
    ''' Moves the screen between the Ledger, AddNew, Amend and Enquiry states. The tests compare
    ''' against mProcess, the state being left, which is assigned the new value only at the end. If
    ''' a step throws, the previous state is therefore kept.
    ''' </summary>
    Private Sub SwitchProcess(ByVal value As mProcesses)

        Dim strProcess As String = ""

        Try
            ' Builds the error text before any work is done, for example "Enquiry to Amend", so
            ' the message can name the failed transition.
            strProcess = mProcess.ToString + " to " + value.ToString

            Cursor = Cursors.WaitCursor

            If value = mProcesses.Ledger Then
                '       ledger selection

                CheckForAccountNotes()

                ' NewAccount stays True while the ledger is chosen. The Enquiry branch resets it
                ' when returning from Ledger or AddNew.
                mClass.NewAccount = True

                EnableControl(tjtxtAccount, False)
                EnableControl(tjcboLedger, True)
                EnableControl(tjtxtAccountNo, True)

                lblAccountNo.Visible = False
                lblLedgerNo.Visible = False
                tjtxtAccountNo.Visible = False
                ' The account-number box is emptied and hidden, so no number from the previous
                ' account carries into the new one.
                tjtxtAccountNo.Text = ""

                lblLedger.Visible = True

                tjcboLedger.SelectedValue = Nothing
                tjcboLedger.Visible = True


                pnlNewAccount.Visible = True
                tjcboLedger.SetFocus()

                pnlData_0.Visible = False
                pnlData_1.Visible = False


                pnlData_2.Visible = False
                btnAdd.Visible = False 'Add new text
                btnEdit.Visible = False 'Amend text
                btnDelete.Visible = False 'Delete text
                ' Save is visible but disabled until the AddNew step enables it.
                btnSave.Enabled = False

                btnSave.Visible = True
                btnCancel.Visible = True

                ' The long description label is narrowed to end 20 pixels left of Save. In Enquiry
                ' it is measured against btnAdd instead.
                tjlblLongDescription.Width = btnSave.Left - 20

                ' Hands btnCancel to the host while editing. Enquiry raises the same event with
                ' Nothing.
                RaiseEvent CancelButton(btnCancel)
                RaiseEvent StatusChange("")

            ElseIf value = mProcesses.AddNew Then
                '       Add New Account

                tjtxtNameAddess_0.Visible = False
                ' RefreshData runs before the controls are enabled, so the boxes match the chosen
                ' ledger before the user starts typing.
                tjtxtNameAddess_2.Visible = False

                'Refresh data so if select last ledger it displays all boxes
                RefreshData()
                Application.DoEvents()

                EnableControls(True)


                ' The account number is locked once the add has started, so it can no longer be
                ' changed.
                EnableControl(tjtxtAccountNo, False)

                btnSave.Enabled = True

                mblnEditMode = True

                If IsNominal Then
                    tjtxtAccountName_1.SetFocus()
                Else
                    tjtxtAccountName_2.SetFocus()
                End If

            ElseIf value = mProcesses.Amend Then
                '       amend details and save

                mblnEditMode = True

                ' Remembers the account being amended. The Enquiry branch reloads it from this
                ' field after a save or cancel.
                mstrAccountNo = tjtxtAccount.Text()

                '        'although we've changed all company data text to show on one line to save error prone
                '        'scrolling - we have to re-set back the address screen data on amend to original settings

                tjtxtNameAddess_0.Visible = False
                tjtxtPostCode_0.Visible = True
                lblPostcode_0.Visible = True

                tjtxtNameAddess_2.Visible = False
                tjtxtPostCode_2.Visible = True
                lblPostcode_2.Visible = True


                EnableControls(True)
                EnableControl(tjtxtAccount, False)

                btnAdd.Visible = False  'Add new text
                btnEdit.Visible = False ' Amend text
                btnDelete.Visible = False ' Delete text
                btnSave.Enabled = True

                btnSave.Visible = True
                btnCancel.Visible = True

                tjlblLongDescription.Width = btnSave.Left - 20

                If IsCompany Then
                    tjtxtAccountName_0.SetFocus()
                ElseIf IsNominal Then
                    tjtxtAccountName_1.SetFocus()
                Else
                    tjtxtAccountName_2.SetFocus()
                End If

                RaiseEvent CancelButton(btnCancel)
                RaiseEvent StatusChange("")

            ElseIf value = mProcesses.Enquiry Then
                '       Enquiry

                If mProcess = mProcesses.Ledger Or mProcess = mProcesses.AddNew Then
                    'NewAccount should be set true while we're choosing the ledger
                    'and the enquiry number boxes for the new account - but should be
                    'set false when we're recording all the udata
                    mClass.NewAccount = False
                    ' Search behaviour is restored once the new-account steps are finished. After
                    ' an add, the class's account number is cleared as well.
                    tjtxtAccount.AllowSpaces = False
                    If mProcess = mProcesses.AddNew Then
                        mClass.AccountNo = ""
                    End If
                End If

                If mProcess = mProcesses.AddNew Or mProcess = mProcesses.Amend Then
                    'All the screen values required an account number
                    If mstrAccountNo.Length > 0 Then
                        ' Dots are stripped before the reload, so "1.234" becomes "1234". Calling
                        ' the Validated handler directly fetches and shows the account again.
                        tjtxtAccount.Text = mstrAccountNo.Replace(".", "")

                        'Call directly rather than do a tjtxtAccount_Validating
                        'for technical reasons.
                        tjTextBox_Validated(tjtxtAccount, Nothing)

                    Else
                        ' With no account to return to, the lookup is cleared and the three main
                        ' data panels are hidden.
                        tjtxtAccount.Text = ""

                        mpnlData(0).Visible = False
                        mpnlData(1).Visible = False
                        mpnlData(2).Visible = False

                    End If
                End If

                mblnEditMode = False

                pnlNewAccount.Visible = False

                '   show name / address boxes when disabled
                tjtxtNameAddess_0.Visible = True
                tjtxtNameAddess_2.Visible = True



                ' Everything is disabled first, and then only the account lookup is re-enabled for
                ' browsing.
                EnableControls(False)
                EnableControl(tjtxtAccount, True)

                tjtxtAccount.SetFocus()

                ' The company record never offers New Account or Delete.
                btnAdd.Visible = Not IsCompany
                btnEdit.Visible = True
                btnDelete.Visible = Not IsCompany
                btnSave.Visible = False
                btnCancel.Visible = False

                tjlblLongDescription.Width = btnAdd.Left - 20

                RaiseEvent CancelButton(Nothing)
                RaiseEvent StatusChange("")

            End If

            mProcess = value


            Cursor = Cursors.Default

        Catch ex As Exception
            MsgBoxTJ("An error occurred during " & strProcess, MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation, Title, , , ex)
            Cursor = Cursors.Default
        End Try

    End Sub


    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            SwitchProcess(mProcesses.Ledger)
            ' For nominal accounts, ledger 0 is selected straight away. It is the only ledger the
            ' nominal filter loads, and SwitchProcess had just cleared the selection.
            If IsNominal Then tjcboLedger.SelectedValue = 0

        Catch ex As Exception
            ' The button caption has "&" removed, so "&Add" appears as "Add" in the error message.
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation, Title, , , ex)
        End Try
    End Sub


    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        Try
            SwitchProcess(mProcesses.Amend)

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation, Title, , , ex)
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' The confirmation is only asked for while adding or amending, and only if DataChanged
            ' reports edits. From the Ledger step the code goes straight back to Enquiry.
            If (mProcess = mProcesses.AddNew Or mProcess = mProcesses.Amend) Then
                If DataChanged() Then
                    ' Button2 is passed as the default alongside YesNo. Answering No keeps the
                    ' edits and leaves the state unchanged.
                    If MsgBoxTJ(LGS("msgCancelConfirm", "Are you sure you want to cancel these changes ?"), MessageBoxButtons.YesNo + MessageBoxDefaultButton.Button2, MessageBoxIcon.Warning, Title) = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If
                End If
                ' RefreshData runs before returning to Enquiry, so unsaved values are not left
                ' showing.
                RefreshData()
            End If
            SwitchProcess(mProcesses.Enquiry)
        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation, Title, , , ex)
        End Try

    End Sub

End Class
